''' <summary>
''' A Dictation window cut down for quick correction: translations and conflicts are off, markers
''' are shown, and most toolbar tools, the speaker and untranslate display and line numbers are
''' taken away when the form loads.
''' </summary>
Public Class CtrlKCorrection
    Inherits Dictation

    Public Sub New(ByVal sFile As String, ByVal sTranscribeFile As String)
        MyBase.New(sFile, sTranscribeFile, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' These three settings follow the base constructor so they override whatever it set up;
        ' the job gets a fresh style file name built under gProduct.PathTemp.
        mfUseTranslations = False
        mfShowMarkers = True
        mJob.StyleFile = Utils.UniqueNewFileName(gProduct.PathTemp, "style", Nothing, "", "", "")
    End Sub

    ''' <summary>
    ''' Left empty so the base class's correction-mode save check never runs for this window.
    ''' </summary>
    Public Overrides Sub CorrectionModeSaveCheck()
    End Sub
    ''' <summary>
    ''' Left empty, so slider positions are neither restored on load nor stored on close.
    ''' </summary>
    Protected Overrides Sub SliderPositions(ByVal fLoad As Boolean)
    End Sub

    ''' <summary>
    ''' Each tool is looked up by its key before removal; if any step throws, the rest of the steps
    ''' are skipped and the exception is logged under "ScratchPad".
    ''' </summary>
    Private Sub CtrlKCorrection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            With Me.UltraToolbarsManager
                .Tools.Remove(.Tools("Open For Readback"))
                .Tools.Remove(.Tools("Auto Save"))
                .Tools.Remove(.Tools("Print"))
                .Tools.Remove(.Tools("Present"))
                .Tools.Remove(.Tools("Finalize"))
                .Tools.Remove(.Tools("SRE Mic Only"))
                .Tools.Remove(.Tools("Connect"))
                .Tools.Remove(.Tools("Formatting"))
                .Tools.Remove(.Tools("Insert Text"))
                .Tools.Remove(.Tools("Reformat"))
                .Tools.Remove(.Tools("Reapply Formatting"))
                .Tools.Remove(.Tools("Hotkeys"))
                .Tools.Remove(.Tools("RealTime"))
                .Tools.Remove(.Tools("Audio"))
                .Tools.Remove(.Tools("Speaker Information"))
                .Tools.Remove(.Tools("Page Break"))
                .Tools.Remove(.Tools("Bold"))
                .Tools.Remove(.Tools("Italic"))
                .Tools.Remove(.Tools("Underline"))
                .Tools.Remove(.Tools("Left Align"))
                .Tools.Remove(.Tools("Center"))
                .Tools.Remove(.Tools("Right Align"))
                .Tools.Remove(.Tools("No Indent"))
                .Tools.Remove(.Tools("Hanging Indent"))
                .Tools.Remove(.Tools("Indent"))
                .Tools.Remove(.Tools("Insert SRE Ignored Punctuation / Text"))
                .Tools.Remove(.Tools("Backup Text And Stream"))
                .Tools.Remove(.Tools("Use Conflicts"))
                ' The conflicts flag is cleared along with removing the "Use Conflicts" tool, so
                ' the form state matches the toolbar.
                mfShowConflicts = False
            End With
            ' Speakers, untranslates and line numbers are switched off first; only then are their
            ' toggle tools hidden (not removed), leaving the feature off with no way to turn it
            ' back on from the toolbar.
            ShowHideSpeakersAndUntranslates(False, False)
            ShowHideLineNumbers(False)
            Me.UltraToolbarsManager.Tools("Show / Hide Speakers And Untranslates").SharedProps.Visible = False
            Me.UltraToolbarsManager.Tools("Show / Hide Line Numbers").SharedProps.Visible = False
        Catch exp As Exception
            gLogger.WriteException(exp, "ScratchPad", "Load")
        End Try
    End Sub
    ''' <summary>
    ''' Left empty so speaker and untranslate data is never saved from this window.
    ''' </summary>
    Protected Overrides Sub SaveSpeakersUntranslates()
    End Sub
End Class
