''' <summary>
''' Form that hosts one CaptionPreview docked to fill it. A FormSizeSaver is built on Load and saved
''' on FormClosing; if building it fails, the later Save call throws and is only logged.
''' </summary>
Public Class CaptionPreviewWindow

    Private mSizeSaver As FormSizeSaver
#Region "Public Subs"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Private Sub CaptionPreviewWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewWindow", "FormClosing")
        End Try
    End Sub
    Private Sub CaptionPreviewWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mSizeSaver = New FormSizeSaver(Me, Nothing, 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "CaptionPreviewWindow", "Load")
        End Try
    End Sub
    Public WriteOnly Property CaptioningOutput() As Boolean
        Set(ByVal Value As Boolean)
            ' A hidden preview drops text passed to AddText and TrimEnd, so captions sent while
            ' output is off never appear.
            Me.CaptionPreview.Visible = Value
        End Set
    End Property
#End Region
End Class
