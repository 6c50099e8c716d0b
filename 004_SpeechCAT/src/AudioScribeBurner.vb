' Stand-in for the disc burner library AudioScribeBurner, a device: it finds no disc recorder, so
' Backup, Export and the Client Media Creator write to a folder instead.
Namespace Global.AudioScribeBurner

    ''' <summary>
    ''' A message from the burner for the user or the log.
    ''' </summary>
    Public Class MessageEventArgs
        Inherits EventArgs

        Private ReadOnly _message As String

        Public Sub New(ByVal message As String)
            _message = message
        End Sub

        Public ReadOnly Property Message() As String
            Get
                Return _message
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A fault of the burner, for the log.
    ''' </summary>
    Public Class ErrorMessageEventArgs
        Inherits MessageEventArgs

        Private ReadOnly _ex As Exception

        Public Sub New(ByVal message As String, ByVal ex As Exception)
            MyBase.New(message)
            _ex = ex
        End Sub

        Public ReadOnly Property ex() As Exception
            Get
                Return _ex
            End Get
        End Property
    End Class

    ''' <summary>
    ''' How far a burn has come, from 0 to 100.
    ''' </summary>
    Public Class ProgressEventArgs
        Inherits EventArgs

        Private ReadOnly _percent As Integer

        Public Sub New(ByVal percent As Integer)
            _percent = percent
        End Sub

        Public ReadOnly Property Percent() As Integer
            Get
                Return _percent
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stand-in for the disc burner, a device: it finds no disc recorder, so no drive can be
    ''' chosen, the media has no free space, and a burn asked for anyway fails at once with
    ''' ErrorBurningDisc. The callers then copy to a folder instead.
    ''' </summary>
    Public Class AudioScribeBurner

        Public Const NoRecorderMessage As String = "No disc recorder was found."

        Private _isError As Boolean
        Private _eject As Boolean

        Public Event StartedBurning As EventHandler
        Public Event StartedFinalizing As EventHandler
        Public Event BurningComplete As EventHandler
        Public Event ErrorBurningDisc As EventHandler
        Public Event Progress As EventHandler(Of ProgressEventArgs)
        Public Event GoodMessage As EventHandler(Of MessageEventArgs)
        Public Event ErrorMessage As EventHandler(Of MessageEventArgs)
        Public Event LogMessage As EventHandler(Of MessageEventArgs)
        Public Event LogErrorMessage As EventHandler(Of ErrorMessageEventArgs)

        ''' <summary>
        ''' Chooses the recorder at sDrive; False, as there is none.
        ''' </summary>
        Public Function setDrive(ByVal sDrive As String) As Boolean
            RaiseEvent LogMessage(Me, New MessageEventArgs(NoRecorderMessage & " " & sDrive))
            Return False
        End Function

        Public Sub setEject(ByVal fEject As Boolean)
            _eject = fEject
        End Sub

        ''' <summary>
        ''' The bytes free on the disc: none without a recorder.
        ''' </summary>
        Public Function totalSizeFree() As Long
            Return 0
        End Function

        Public Function isBurning() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' True when the last burn failed.
        ''' </summary>
        Public Function isError() As Boolean
            Return _isError
        End Function

        ''' <summary>
        ''' Burns asFiles, staged in sTempFolder; without a recorder it fails at once.
        ''' </summary>
        Public Function burn(ByVal asFiles() As String, ByVal sTempFolder As String) As Boolean
            _isError = True
            RaiseEvent ErrorMessage(Me, New MessageEventArgs(NoRecorderMessage))
            RaiseEvent ErrorBurningDisc(Me, EventArgs.Empty)
            Return False
        End Function

        Public Sub cancel()
        End Sub

        Public Sub eject()
        End Sub

    End Class

End Namespace
