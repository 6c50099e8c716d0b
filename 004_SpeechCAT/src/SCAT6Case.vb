''' <summary>
''' Case entry that holds a name, a creation date as text, an index, and flags for where the case
''' came from.
''' </summary>
Public Class SCAT6Case

    Private msName As String
    Private msCreationDate As String
    Private mfFromHistory As Boolean
    Private miIndex As Integer
    Private mfCourtRoom As Boolean

    ''' <summary>
    ''' The values are stored exactly as given; nothing is checked or converted.
    ''' </summary>
    Public Sub New(ByVal sName As String, ByVal sCreationDate As String, ByVal fFromHistory As Boolean, ByVal iIndex As Integer, ByVal fCourtRoom As Boolean)
        Try
            msName = sName
            msCreationDate = sCreationDate
            mfFromHistory = fFromHistory
            miIndex = iIndex
            mfCourtRoom = fCourtRoom
        Catch ex As Exception
            gLogger.WriteException(ex, "SCAT6Case", "New")
        End Try
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Name = msName
        End Get
    End Property

    Public ReadOnly Property CreationDate() As String
        Get
            CreationDate = msCreationDate
        End Get
    End Property

    ''' <summary>
    ''' History is checked first, so a case flagged as both history and courtroom reports "History".
    ''' A case with neither flag reports "Current".
    ''' </summary>
    Public ReadOnly Property Source() As String
        Get
            If mfFromHistory Then
                Source = "History"
            ElseIf mfCourtRoom Then
                Source = "CourtRoom"
            Else
                Source = "Current"
            End If
        End Get
    End Property

    Public ReadOnly Property Index() As Integer
        Get
            Index = miIndex
        End Get
    End Property

End Class
