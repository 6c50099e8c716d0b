''' <summary>
''' Holds one proposed text correction: the original text and the corrected text, a start and end
''' time stamp, and the correction's start position. The constructor stores each value exactly as
''' given and sets Apply to True, so a new correction counts as accepted until a caller clears the
''' flag. Original and CorrectionStart are fixed at construction. The corrected text, the Apply flag
''' and both time stamps can be changed later.
''' </summary>
Public Class UnappliedCorrection

#Region "Declarations"

  Private msOriginal As String
  Private msCorrected As String
  Private mfApply As Boolean
  Private miTimeStampStart As Integer
  Private miTimeStampEnd As Integer
  Private miCorrectionStart As Integer

#End Region

#Region "Methods"

  Public Sub New(ByVal iCorrectionStart As Integer, ByVal iTimeStampStart As Integer, _
   ByVal iTimeStampEnd As Integer, ByVal sCorrected As String, ByVal sOriginal As String)
    msOriginal = sOriginal
    msCorrected = sCorrected
    miTimeStampStart = iTimeStampStart
    miTimeStampEnd = iTimeStampEnd
    miCorrectionStart = iCorrectionStart
    mfApply = True
  End Sub

#End Region

#Region "Properties"

  Public ReadOnly Property Original() As String
    Get
      Return msOriginal
    End Get
  End Property

  Public Property Corrected() As String
    Get
      Return msCorrected
    End Get
    Set(ByVal value As String)
      msCorrected = value
    End Set
  End Property

  Public Property Apply() As Boolean
    Get
      Return mfApply
    End Get
    Set(ByVal value As Boolean)
      mfApply = value
    End Set
  End Property

  Public Property TimeStampStart() As Integer
    Get
      Return miTimeStampStart
    End Get
    Set(ByVal value As Integer)
      miTimeStampStart = value
    End Set
  End Property

  Public Property TimeStampEnd() As Integer
    Get
      Return miTimeStampEnd
    End Get
    Set(ByVal value As Integer)
      miTimeStampEnd = value
    End Set
  End Property

  Public ReadOnly Property CorrectionStart() As Integer
    Get
      Return miCorrectionStart
    End Get
  End Property

#End Region

End Class
