Partial Public Class ReadbackJob

    ''' <summary>
    ''' Builds a readback job for a finished transcript. The file path goes to the base job, and the
    ''' toolbar is then trimmed to what readback needs.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)

        InitializeComponent()

        'check the Readback Options
        If Not Main.gOptions.OpenForReadbackAllowsEdits Then
            ' The read-only flag is set before the toolbar block because that block checks it to
            ' decide whether more tools are hidden. When edits are allowed, the flag keeps
            ' whatever value it already had.
            mfReadOnly = True
        End If
        'superfluous tools
        With UltraToolbarsManager
            ' Every readback job hides these tools, whatever the edit option says. Tools are
            ' looked up by key string, so each key must match a tool defined in the toolbar
            ' manager.
            .Tools("Auto Save").SharedProps.Visible = False
            .Tools("Defaults").SharedProps.Visible = False
            .Tools("Formatting").SharedProps.Visible = False
            .Tools("Reapply Formatting").SharedProps.Visible = False
            .Tools("Finalize").SharedProps.Visible = False
            .Tools("Present").SharedProps.Visible = False
            .Tools("Key Pad").SharedProps.Visible = False
            .Tools("Key Pad Setup").SharedProps.Visible = False
            ' Only when edits are disallowed are the saving, pedal, insertion, replace, hotkey,
            ' styling, alignment, indent, reformat, cut and paste tools hidden. Tools not named
            ' here stay visible.
            If mfReadOnly Then
                .Tools("Save").SharedProps.Visible = False
                .Tools("Foot Pedal").SharedProps.Visible = False
                .Tools("Foot Pedal Setup").SharedProps.Visible = False
                .Tools("Insert Text").SharedProps.Visible = False
                .Tools("Page Break").SharedProps.Visible = False
                .Tools("Replace").SharedProps.Visible = False
                .Tools("Hotkeys").SharedProps.Visible = False
                .Tools("Bold").SharedProps.Visible = False
                .Tools("Italic").SharedProps.Visible = False
                .Tools("Underline").SharedProps.Visible = False
                .Tools("Right align").SharedProps.Visible = False
                .Tools("Underline").SharedProps.Visible = False
                .Tools("Center").SharedProps.Visible = False
                .Tools("No Indent").SharedProps.Visible = False
                .Tools("Hanging Indent").SharedProps.Visible = False
                .Tools("Indent").SharedProps.Visible = False
                .Tools("Reformat").SharedProps.Visible = False
                .Tools("Cut").SharedProps.Visible = False
                .Tools("Paste").SharedProps.Visible = False
            End If
            ' Hidden in both modes, so a readback job never offers the command that opens a
            ' readback job.
            .Tools("Open For Readback").SharedProps.Visible = False
        End With
    End Sub
End Class
