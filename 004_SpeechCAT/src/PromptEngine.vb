''' <summary>
''' Lets the user choose one speech engine from the option set, after engines switched off in
''' gOptions have been removed from the list.
''' </summary>
Public Class PromptEngine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The option items carry the engine number as a string, so the setter writes CStr of the enum
    ''' and the getter casts the selected Value back to eEngineType.
    ''' </summary>
    Public Property SpeechEngine() As SpchGateLib.eEngineType
        Get
            Return CType(optSpeechEngine.Value, SpchGateLib.eEngineType)
        End Get
        Set(ByVal Value As SpchGateLib.eEngineType)
            optSpeechEngine.Value = CStr(Value)
        End Set
    End Property


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Engine types 1 to 3 match the option DataValues. Each engine whose gOptions flag is False is
    ''' removed; an exception is logged and leaves the remaining items in place.
    ''' </summary>
    Private Sub PromptEngine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer
            For i = 1 To 3
                If Not gOptions(CType(i, SpchGateLib.eEngineType)) Then
                    RemoveItem(CStr(i))
                End If
            Next
        Catch ex As Exception
            gLogger.WriteException(ex, "PromptEngine", "Load")
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the first item whose DataValue equals sValue. It exits right away, so the loop
    ''' never runs on after the collection has shrunk. If no item matches, nothing changes.
    ''' </summary>
    Private Sub RemoveItem(ByVal sValue As String)
        Try
            Dim i As Integer
            With optSpeechEngine.Items
                For i = 0 To .Count - 1
                    If .Item(i).DataValue = sValue Then
                        optSpeechEngine.Items.Remove(.Item(i))
                        Exit Sub
                    End If
                Next
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "PromptEngine", "RemoveItem")
        End Try
    End Sub
End Class
