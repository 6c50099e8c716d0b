Imports System.IO

''' <summary>
''' Edits the cover and cert paths taken from the job's style; OK and Cancel close the dialog
''' through their designer-set DialogResult, and the caller then reads the Cert and Cover
''' properties.
''' </summary>
Public Class Finalize
  Private mJob As Job
  Private mStyle As Style
  Private mStatus As StatusWrapper

#Region "Initialization"


  Public Sub New(ByVal sFile As String)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    mJob = New Job(sFile)
    ' The style must be loaded after the job, because its file path comes from mJob.StyleFile.
    mStyle = New Style(mJob.StyleFile)
    ' mStatus must exist before the Load event, which writes the first status message.
    mStatus = New StatusWrapper(Me.Status)
  End Sub

#End Region

#Region "Properties"

  ''' <summary>
  ''' Returns whatever the text box holds at the moment, so it can differ from the style's Cert
  ''' after an edit or browse.
  ''' </summary>
  Public ReadOnly Property Cert() As String
    Get
      Return Me.txtCert.Text
    End Get
  End Property

  Public ReadOnly Property Cover() As String
    Get
      Return Me.txtCover.Text
    End Get
  End Property

#End Region

#Region "Base Methods"

  Private Sub Finalize_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Text = Me.Text & " Using Style: " & mStyle.Title
    Me.txtCert.Text = mStyle.Cert
    Me.txtCover.Text = mStyle.Cover
    ' The both-missing case is tested first; otherwise the single-file branches would report only
    ' one file. For example, if the cert is missing and the cover exists, the status shows "The
    ' Cert file does not exist."
    If IO.File.Exists(mStyle.Cert) = False AndAlso IO.File.Exists(mStyle.Cover) = False Then
      mStatus.ErrorMsg("The Cover and Cert files do not exist.")
    ElseIf IO.File.Exists(mStyle.Cert) = False Then
      mStatus.ErrorMsg("The Cert file does not exist.")
    ElseIf IO.File.Exists(mStyle.Cover) = False Then
      mStatus.ErrorMsg("The Cover file does not exist.")
    Else
      mStatus.Reset()
    End If
  End Sub

#End Region

#Region "Control Events"

  Private Sub btnOpenCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCover.Click
    Main.ViewFile(Me.txtCover.Text, mStatus)
  End Sub

  Private Sub btnOpenCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCert.Click
    Main.ViewFile(Me.txtCert.Text, mStatus)
  End Sub

  Private Sub btnBrowseCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCover.Click
    Utils.BrowseForFile(Me, Main.gProduct.PathInclude, "Cover Document", Me.txtCover.Text, True, False, False, "")
    ' The check runs against both text boxes rather than the style, so a path the user typed
    ' counts as well.
    If IO.File.Exists(Me.txtCert.Text) = False AndAlso IO.File.Exists(Me.txtCover.Text) = False Then
      mStatus.ErrorMsg("The Cover and Cert files do not exist.")
    ElseIf IO.File.Exists(Me.txtCert.Text) = False Then
      mStatus.ErrorMsg("The Cert file does not exist.")
    ElseIf IO.File.Exists(Me.txtCover.Text) = False Then
      mStatus.ErrorMsg("The Cover file does not exist.")
    Else
      mStatus.Reset()
    End If
  End Sub

  Private Sub btnBrowseCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCert.Click
    Utils.BrowseForFile(Me, Main.gProduct.PathInclude, "Cert Document", Me.txtCert.Text, True, False, False, "")
    ' This is the same check as after a cover browse, so the status always reflects both files.
    If IO.File.Exists(Me.txtCert.Text) = False AndAlso IO.File.Exists(Me.txtCover.Text) = False Then
      mStatus.ErrorMsg("The Cover and Cert files do not exist.")
    ElseIf IO.File.Exists(Me.txtCert.Text) = False Then
      mStatus.ErrorMsg("The Cert file does not exist.")
    ElseIf IO.File.Exists(Me.txtCover.Text) = False Then
      mStatus.ErrorMsg("The Cover file does not exist.")
    Else
      mStatus.Reset()
    End If
  End Sub

  Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

  End Sub

#End Region

End Class
