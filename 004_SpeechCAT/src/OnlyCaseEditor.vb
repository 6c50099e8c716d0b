Imports lernout.cc.stratus.adapters.vb

''' <summary>
''' Dialog for one case file that passes the file path to the case editor, the speaker list and the
''' untranslated-word list, and keeps the speaker list in step with the case's style.
''' </summary>
Public Class OnlyCaseEditor
    Private mStatus As StatusWrapper


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The path kept here is used by Load and by the Captions button; the parameterless constructor
    ''' leaves it Nothing.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New()
        InitializeComponent()
        msFile = sFile
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Me.ucCaseEditor.Apply()
    End Sub


    ''' <summary>
    ''' Applies the edits, then the button's DialogResult of OK closes the dialog; Cancel carries
    ''' Abort and applies nothing.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.ucCaseEditor.Apply()
    End Sub

    ''' <summary>
    ''' Relies on mStatus, which is only created in Load.
    ''' </summary>
    Private Sub ucCaseEditor_ErrorMsg(ByVal sMsg As String) Handles ucCaseEditor.ErrorMsg
        mStatus.ErrorMsg(sMsg)
    End Sub

    Private Sub OnlyCaseEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            mStatus = New StatusWrapper(Me.Status)
            Me.Text = Main.gOptions.CaseIsCalled() & " Editor"

            ' The case file is set before the speaker list reads ucCaseEditor.thisStyle below.
            Me.ucCaseEditor.CaseFile = msFile
            Me.ucCaseEditor.AllowEditTitle = True


            ' The style's two speaker configuration names go in before Populate loads the file's
            ' "Speaker" entries, and Reset runs after the colours are set.
            With Me.ucSpeakers
                .SpeakerConfigName(0) = ucCaseEditor.thisStyle.SpeakerConfigName1
                .SpeakerConfigName(1) = ucCaseEditor.thisStyle.SpeakerConfigName2
                .Populate(msFile, "Speaker")
                .Color1 = Main.gAppAppearance.ColorGrid1
                .Color2 = Main.gAppAppearance.ColorGrid2
                .Reset()
            End With

            With Me.ucUntrans
                .Populate(msFile, "Untranslate")
                .Color1 = Main.gAppAppearance.ColorCourtroom1
                .Color2 = Main.gAppAppearance.ColorCourtroom2
                .Reset()
            End With

        Catch ex As Exception
            ' A failure is logged and the dialog still opens with whatever was filled in.
            Main.gLogger.WriteException(ex, "OnlyCaseEditor", "Load")
        End Try


    End Sub

    Private msFile As String

    Private Sub ucCaseEditor_StyleChanged() Handles ucCaseEditor.StyleChanged

        Try
            ' A style of Nothing leaves the speaker list and the Captions button unchanged.
            If ucCaseEditor.thisStyle Is Nothing Then

            Else
                With Me.ucSpeakers
                    .SpeakerConfigName(0) = ucCaseEditor.thisStyle.SpeakerConfigName1
                    .SpeakerConfigName(1) = ucCaseEditor.thisStyle.SpeakerConfigName2
                    .UseSpeakerConfig = Me.ucCaseEditor.thisStyle.UseSpeaker2Configuration
                End With

                ' Captions shows only when the style's viewer is exactly "Caption Encoder".
                Me.btnCaptions.Visible = (Me.ucCaseEditor.thisStyle.Viewer = "Caption Encoder")

            End If
        Catch ex As Exception
            Main.gLogger.WriteException(ex, "OnlyCaseEditor", "StyleChanged")
        End Try
    End Sub

    Private Sub btnCaptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaptions.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim cpm As CaptionPositionsMgr = New CaptionPositionsMgr(msFile)

            Me.Cursor = Cursors.Default
            ' The editor is hidden while the positions dialog is open, and the inner Try makes
            ' sure it is shown again after an error.
            Me.Visible = False

            Try
                cpm.ShowDialog(Me)
                cpm.Dispose()
                cpm = Nothing
            Catch exc As Exception
                Main.gLogger.WriteException(exc, "JobMgr", "OpenScratchPad2")

            End Try
            Me.Visible = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Main.gLogger.WriteException(ex, "OnlyCaseEditor", "btnCaptions_Click")
        End Try
    End Sub


End Class
