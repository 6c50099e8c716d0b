Imports System.Windows.Forms

''' <summary>
''' Five RTFCodeEditor controls edit separate sections of the one style file; the constructor loads
''' the Style, Load binds each editor, and OK or Apply push edits back through each editor's Apply.
''' </summary>
Public Class RTFFormatting

    Private msFile As String
    ''' <summary>
    ''' Loaded once in the constructor; its CustomText values fill the text boxes and the custom
    ''' editors' sample text.
    ''' </summary>
    Private mStyle As Style

    Public Sub New(ByVal sFile As String)
        InitializeComponent()
        msFile = sFile
        mStyle = New Style(sFile)
        ' Appends the style title to the designer caption "Formatting, Style: ".
        MyBase.Text = MyBase.Text & mStyle.Title
        With mStyle
            txtCustomText.Text = .CustomText
            txtCustomText2.Text = .CustomText2
            txtCustomText3.Text = .CustomText3
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOK.Click
        ' OK and Apply run identical steps; OK's DialogResult also closes the dialog once this
        ' handler returns.
        rtfQA.Apply(False)
        rtfSpeaker.Apply(False)
        ' Each custom text is stored on mStyle and copied into its editor's SampleText before that
        ' editor's Apply, so the editor works with the new text.
        mStyle.CustomText = txtCustomText.Text
        rtfCustom.SampleText = mStyle.CustomText
        mStyle.CustomText2 = txtCustomText2.Text
        rtfCustom2.SampleText = mStyle.CustomText2
        mStyle.CustomText3 = txtCustomText3.Text
        rtfCustom3.SampleText = mStyle.CustomText3
        rtfCustom.Apply(False)
        rtfCustom2.Apply(False)
        rtfCustom3.Apply(False)
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnApply.Click
        rtfQA.Apply(False)
        rtfSpeaker.Apply(False)
        mStyle.CustomText = txtCustomText.Text
        rtfCustom.SampleText = mStyle.CustomText
        mStyle.CustomText2 = txtCustomText2.Text
        rtfCustom2.SampleText = mStyle.CustomText2
        mStyle.CustomText3 = txtCustomText3.Text
        rtfCustom3.SampleText = mStyle.CustomText3
        rtfCustom.Apply(False)
        rtfCustom2.Apply(False)
        rtfCustom3.Apply(False)
    End Sub

    Private Sub RTFFormatting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any setup exception is logged and swallowed, so the dialog still opens, but editors
        ' after the failing one stay uninitialized.
        Try
            With rtfSpeaker
                ' File, Section and SampleText must all be set before Initialize.
                .File = msFile
                .Section = "Speaker"
                .SampleText = "John Smith"
                .Initialize()
            End With
            With rtfQA
                .File = msFile
                .Section = "Q And A"
                .SampleText = "Q"
                .Initialize()
            End With
            With rtfCustom
                .File = msFile
                .Section = "Custom"
                ' Read from mStyle, which the constructor filled before Load runs.
                .SampleText = mStyle.CustomText
                .Initialize()
            End With
            With rtfCustom2
                .File = msFile
                .Section = "Custom2"
                .SampleText = mStyle.CustomText2
                .Initialize()
            End With
            With rtfCustom3
                .File = msFile
                .Section = "Custom3"
                .SampleText = mStyle.CustomText3
                .Initialize()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "RTFFormatting", "Load")
        End Try

    End Sub

End Class
