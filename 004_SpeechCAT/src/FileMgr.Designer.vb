Partial Class FileMgr
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents grdFiles As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents txtWords As TXTextControl.TextControl
    Friend WithEvents txtLinesPerPage As TXTextControl.TextControl
    Friend WithEvents picSC9 As System.Windows.Forms.PictureBox
    Friend WithEvents SortPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtPickerStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtPickerEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnShowHide As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpDate As System.Windows.Forms.TabPage
    Friend WithEvents tpTitle As System.Windows.Forms.TabPage
    Friend WithEvents txtJobTitleSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tpAll As System.Windows.Forms.TabPage
    Friend WithEvents btnAllJobs As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileMgr))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Main")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scope2")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Realtime")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dictate")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Captioning")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CART")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("Menu")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("View")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Cloud")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Show Files")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Styles")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Cases")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Present")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Defaults")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Analysis")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sound Setup")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scope")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Record")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Display Sets")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("File")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Login")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Set Program View")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Realtime")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Captioning")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Bust Out")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scope")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Homework")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Receive (Scope) Realtime Feed")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Record")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transcribe")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Present")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indexing / Condensing")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indexing")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Condensing")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate Ascii File")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Job Information")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy Job")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Merge Transcripts")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Compress Job")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Homework Files")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Courtroom")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Current")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To History")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Job Archive")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Audio Archive")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Voice Data")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Extra Files")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Orphaned Files")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scratch Pad")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manual")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BririZo Forum")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("www.bririzo.com")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SpeechCAT 6 Conversion Utility")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert Data Files")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reassign Dates From Job File Name")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create SRE User")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear Registration")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Manual")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scratch Pad")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("View")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Include Directory Setup")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Client Maintenance")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Speaker Information Maintenance")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sound Setup")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Show Files")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Defaults")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Job Folder")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Case Folder")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Style Folder")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Print Set Folder")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Analysis")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search Job")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Job Archive")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Audio Archive")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To History")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reopen")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Edit")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find Next")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Cases")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Styles")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Display Sets")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Print Sets")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Realtime Rules")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Custom Rule Folders")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Seating Chart Editor")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Realtime")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Receive (Scope) Realtime Feed")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Bust Out")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SpeechCAT 6 Conversion Utility")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("www.bririzo.com")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("BririZo Forum")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Job Information")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Merge Transcripts")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Transcribe")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create SRE User")
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Include Directory Setup")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Speaker Information Maintenance")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Email Log File To Support")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SpeechGATE Options")
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy Job")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Homework")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Scope2")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find")
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Find Next")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Convert Data Files")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Dictate")
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Voice Data")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Orphaned Files")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete Extra Files")
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Generate Ascii File")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reassign Dates From Job File Name")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Media Controller Audio Browse")
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Captioning")
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Tools (SpeechGATE)")
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Client Maintenance")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Compress Job")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Create Homework Files")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit Print Sets")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Login")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open In Scratch Pad")
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Set Program View")
        Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("CART")
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Realtime Rules")
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Seating Chart Editor")
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Courtroom")
        Dim ButtonTool1_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Move To Current")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Cloud")
        Dim ButtonTool1_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New Download")
        Dim ButtonTool2_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Download")
        Dim ButtonTool3_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Upload Transcript")
        Dim ButtonTool4_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Upload")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Dropbox")
        Dim ButtonTool5_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Upload")
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Download")
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool3_2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Dropbox")
        Dim ButtonTool8_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Give Permission")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Give Permission")
        Dim ButtonTool9_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New Download")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Upload Transcript")
        Dim ButtonTool3_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Custom Rule Folders")
        Dim ButtonTool7_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Key Pad")
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indexing / Condensing")
        Dim ButtonTool1_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Indexing")
        Dim ButtonTool2_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Condensing")
        Dim ButtonTool4_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear Registration")
        Dim ButtonTool5_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search Job")
        Dim ButtonTool4_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Job Folder")
        Dim ButtonTool5_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Case Folder")
        Dim ButtonTool6_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Style Folder")
        Dim ButtonTool7_4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Print Set Folder")
        Dim ButtonTool8_4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open Display Set Folder")
        Me.Status = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.UltraTabStripControl = New Infragistics.Win.UltraWinTabControl.UltraTabStripControl()
        Me.UltraTabSharedControlsPage = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.picSC9 = New System.Windows.Forms.PictureBox()
        Me.grdFiles = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.timerOneShot = New System.Windows.Forms.Timer(Me.components)
        Me.txtWords = New TXTextControl.TextControl()
        Me.txtLinesPerPage = New TXTextControl.TextControl()
        Me._SessionMgr_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._SessionMgr_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._SessionMgr_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._SessionMgr_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.SortPanel = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDate = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtPickerStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtPickerEnd = New System.Windows.Forms.DateTimePicker()
        Me.tpTitle = New System.Windows.Forms.TabPage()
        Me.txtJobTitleSearch = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tpAll = New System.Windows.Forms.TabPage()
        Me.btnAllJobs = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnShowHide = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        CType(Me.UltraTabStripControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabStripControl.SuspendLayout()
        Me.UltraTabSharedControlsPage.SuspendLayout()
        CType(Me.picSC9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SortPanel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpDate.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tpTitle.SuspendLayout()
        Me.tpAll.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(0, 380)
        Me.Status.Name = "Status"
        UltraStatusPanel1.Key = "Msg"
        UltraStatusPanel1.SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Spring
        Me.Status.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1})
        Me.Status.Size = New System.Drawing.Size(458, 23)
        Me.Status.TabIndex = 0
        '
        'UltraTabStripControl
        '
        Me.UltraTabStripControl.Controls.Add(Me.UltraTabSharedControlsPage)
        Me.UltraTabStripControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabStripControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraTabStripControl.Location = New System.Drawing.Point(0, 212)
        Me.UltraTabStripControl.Name = "UltraTabStripControl"
        Me.UltraTabStripControl.SharedControls.AddRange(New System.Windows.Forms.Control() {Me.picSC9, Me.grdFiles})
        Me.UltraTabStripControl.SharedControlsPage = Me.UltraTabSharedControlsPage
        Me.UltraTabStripControl.Size = New System.Drawing.Size(458, 168)
        Me.UltraTabStripControl.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2010Backstage
        Me.UltraTabStripControl.TabIndex = 11
        UltraTab1.FixedWidth = 100
        UltraTab1.Key = "Current"
        UltraTab1.Text = "&Current"
        UltraTab1.Visible = False
        UltraTab2.FixedWidth = 100
        UltraTab2.Key = "History"
        UltraTab2.Text = "H&istory"
        UltraTab2.Visible = False
        UltraTab3.Key = "Courtroom List"
        UltraTab3.Text = "Courtroom List"
        UltraTab3.Visible = False
        UltraTab4.Key = "Secure"
        UltraTab4.Text = "Secure Current"
        UltraTab4.Visible = False
        UltraTab5.Key = "Secure Courtroom"
        UltraTab5.Text = "Secure Courtroom"
        UltraTab5.Visible = False
        Me.UltraTabStripControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        Me.UltraTabStripControl.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage
        '
        Me.UltraTabSharedControlsPage.Controls.Add(Me.picSC9)
        Me.UltraTabSharedControlsPage.Controls.Add(Me.grdFiles)
        Me.UltraTabSharedControlsPage.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabSharedControlsPage.Name = "UltraTabSharedControlsPage"
        Me.UltraTabSharedControlsPage.Size = New System.Drawing.Size(456, 144)
        '
        'picSC9
        '
        Me.picSC9.Image = CType(resources.GetObject("picSC9.Image"), System.Drawing.Image)
        Me.picSC9.Location = New System.Drawing.Point(33, 60)
        Me.picSC9.Name = "picSC9"
        Me.picSC9.Size = New System.Drawing.Size(100, 50)
        Me.picSC9.TabIndex = 1
        Me.picSC9.TabStop = False
        Me.picSC9.Visible = False
        '
        'grdFiles
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        Appearance1.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Tiled
        Me.grdFiles.DisplayLayout.Appearance = Appearance1
        Me.grdFiles.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdFiles.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.grdFiles.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdFiles.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.grdFiles.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdFiles.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.grdFiles.DisplayLayout.MaxColScrollRegions = 1
        Me.grdFiles.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdFiles.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFiles.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.grdFiles.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdFiles.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.grdFiles.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdFiles.DisplayLayout.Override.CellAppearance = Appearance8
        Me.grdFiles.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdFiles.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.grdFiles.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.TextHAlignAsString = "Left"
        Me.grdFiles.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.grdFiles.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdFiles.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.grdFiles.DisplayLayout.Override.RowAppearance = Appearance11
        Me.grdFiles.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdFiles.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.grdFiles.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdFiles.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdFiles.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdFiles.Location = New System.Drawing.Point(0, 0)
        Me.grdFiles.Name = "grdFiles"
        Me.grdFiles.Size = New System.Drawing.Size(456, 144)
        Me.grdFiles.TabIndex = 0
        Me.grdFiles.Text = "UltraGrid1"
        '
        'timerOneShot
        '
        Me.timerOneShot.Interval = 500
        '
        'txtWords
        '
        Me.txtWords.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWords.Location = New System.Drawing.Point(0, 105)
        Me.txtWords.Name = "txtWords"
        Me.txtWords.Size = New System.Drawing.Size(225, 107)
        Me.txtWords.TabIndex = 16
        Me.txtWords.Text = "TextControl1"
        Me.txtWords.ViewMode = TXTextControl.ViewMode.ReadOnly
        Me.txtWords.Visible = False
        '
        'txtLinesPerPage
        '
        Me.txtLinesPerPage.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.txtLinesPerPage.Location = New System.Drawing.Point(34, 80)
        Me.txtLinesPerPage.Name = "txtLinesPerPage"
        Me.txtLinesPerPage.Size = New System.Drawing.Size(225, 107)
        Me.txtLinesPerPage.TabIndex = 21
        Me.txtLinesPerPage.ViewMode = TXTextControl.ViewMode.ReadOnly
        Me.txtLinesPerPage.Visible = False
        '
        '_SessionMgr_Toolbars_Dock_Area_Left
        '
        Me._SessionMgr_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SessionMgr_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SessionMgr_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._SessionMgr_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SessionMgr_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 68)
        Me._SessionMgr_Toolbars_Dock_Area_Left.Name = "_SessionMgr_Toolbars_Dock_Area_Left"
        Me._SessionMgr_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 312)
        Me._SessionMgr_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager
        '
        'UltraToolbarsManager
        '
        Me.UltraToolbarsManager.DesignerFlags = 1
        Me.UltraToolbarsManager.DockWithinContainer = Me
        Me.UltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager.LockToolbars = True
        Me.UltraToolbarsManager.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 1
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool27, ButtonTool28})
        UltraToolbar1.Settings.ToolDisplayStyle = CType(5, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        UltraToolbar1.ShowInToolbarList = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool3, PopupMenuTool4, PopupMenuTool7, PopupMenuTool8})
        UltraToolbar2.ShowInToolbarList = False
        UltraToolbar2.Text = "Menu"
        Me.UltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Me.UltraToolbarsManager.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool29.SharedProps.AppearancesLarge.Appearance = Appearance13
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool29.SharedProps.Caption = "&New"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool30.SharedProps.AppearancesLarge.Appearance = Appearance15
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool30.SharedProps.Caption = "&Open"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool31.SharedProps.AppearancesLarge.Appearance = Appearance17
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool31.SharedProps.Caption = "&Show Files"
        ButtonTool8.SharedProps.Caption = "&Edit Styles"
        ButtonTool9.SharedProps.Caption = "Edit Cases"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool11.SharedProps.AppearancesLarge.Appearance = Appearance19
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool11.SharedProps.Caption = "&Present"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool13.SharedProps.AppearancesLarge.Appearance = Appearance21
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool13.SharedProps.Caption = "&Options"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool14.SharedProps.AppearancesLarge.Appearance = Appearance23
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool14.SharedProps.Caption = "&Analysis"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool15.SharedProps.AppearancesLarge.Appearance = Appearance25
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool15.SharedProps.Caption = "S&ound Setup"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool16.SharedProps.AppearancesLarge.Appearance = Appearance27
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool16.SharedProps.Caption = "&Scope"
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        ButtonTool17.SharedProps.AppearancesLarge.Appearance = Appearance29
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool17.SharedProps.Caption = "Re&cord"
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        ButtonTool18.SharedProps.AppearancesLarge.Appearance = Appearance31
        Appearance32.Image = CType(resources.GetObject("Appearance32.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool18.SharedProps.Caption = "Edit Display Sets"
        PopupMenuTool9.SharedProps.Caption = "&File"
        ButtonTool36.InstanceProps.IsFirstInGroup = True
        ButtonTool23.InstanceProps.IsFirstInGroup = True
        ButtonTool46.InstanceProps.IsFirstInGroup = True
        ButtonTool68.InstanceProps.IsFirstInGroup = True
        ButtonTool49.InstanceProps.IsFirstInGroup = True
        ButtonTool51.InstanceProps.IsFirstInGroup = True
        ButtonTool54.InstanceProps.IsFirstInGroup = True
        ButtonTool64.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        ButtonTool35.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool42, ButtonTool43, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool47, ButtonTool48, ButtonTool56, ButtonTool50, ButtonTool53, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool34, ButtonTool46, ButtonTool45, ButtonTool59, ButtonTool68, ButtonTool69, ButtonTool49, ButtonTool51, ButtonTool54, ButtonTool55, ButtonTool57, ButtonTool64, ButtonTool65, ButtonTool10, ButtonTool19, ButtonTool20, ButtonTool26, ButtonTool21, ButtonTool35})
        PopupMenuTool5.SharedProps.Caption = "&Help"
        ButtonTool72.InstanceProps.IsFirstInGroup = True
        ButtonTool95.InstanceProps.IsFirstInGroup = True
        ButtonTool116.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool40, ButtonTool71, ButtonTool72, ButtonTool90, ButtonTool95, ButtonTool104, ButtonTool105, ButtonTool116, ButtonTool88})
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        ButtonTool12.SharedProps.AppearancesLarge.Appearance = Appearance33
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool12.SharedProps.Caption = "Manual"
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool7.SharedProps.Caption = "E&xit"
        Appearance35.Image = CType(resources.GetObject("Appearance35.Image"), Object)
        ButtonTool41.SharedProps.AppearancesLarge.Appearance = Appearance35
        Appearance36.Image = CType(resources.GetObject("Appearance36.Image"), Object)
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool41.SharedProps.Caption = "Scratch Pad"
        PopupMenuTool6.SharedProps.Caption = "V&iew"
        ButtonTool66.InstanceProps.IsFirstInGroup = True
        ButtonTool75.InstanceProps.IsFirstInGroup = True
        ButtonTool79.InstanceProps.IsFirstInGroup = True
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool52, ButtonTool58, ButtonTool60, ButtonTool66, ButtonTool73, ButtonTool74, ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78, ButtonTool79, ButtonTool80})
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool81.SharedProps.AppearancesLarge.Appearance = Appearance37
        Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
        ButtonTool81.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool81.SharedProps.Caption = "&Job Archive"
        Appearance39.Image = CType(resources.GetObject("Appearance39.Image"), Object)
        ButtonTool82.SharedProps.AppearancesLarge.Appearance = Appearance39
        Appearance40.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        ButtonTool82.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool82.SharedProps.Caption = "&Audio Archive"
        Appearance41.Image = CType(resources.GetObject("Appearance41.Image"), Object)
        ButtonTool83.SharedProps.AppearancesLarge.Appearance = Appearance41
        Appearance42.Image = CType(resources.GetObject("Appearance42.Image"), Object)
        ButtonTool83.SharedProps.AppearancesSmall.Appearance = Appearance42
        ButtonTool83.SharedProps.Caption = "&Move To History"
        Appearance43.Image = CType(resources.GetObject("Appearance43.Image"), Object)
        ButtonTool84.SharedProps.AppearancesLarge.Appearance = Appearance43
        Appearance44.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        ButtonTool84.SharedProps.AppearancesSmall.Appearance = Appearance44
        ButtonTool84.SharedProps.Caption = "&Reopen"
        Appearance45.Image = CType(resources.GetObject("Appearance45.Image"), Object)
        ButtonTool85.SharedProps.AppearancesLarge.Appearance = Appearance45
        Appearance46.Image = CType(resources.GetObject("Appearance46.Image"), Object)
        ButtonTool85.SharedProps.AppearancesSmall.Appearance = Appearance46
        ButtonTool85.SharedProps.Caption = "Import"
        Appearance47.Image = CType(resources.GetObject("Appearance47.Image"), Object)
        ButtonTool86.SharedProps.AppearancesLarge.Appearance = Appearance47
        Appearance48.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        ButtonTool86.SharedProps.AppearancesSmall.Appearance = Appearance48
        ButtonTool86.SharedProps.Caption = "Export"
        PopupMenuTool10.SharedProps.Caption = "Edit"
        ButtonTool91.InstanceProps.IsFirstInGroup = True
        ButtonTool96.InstanceProps.IsFirstInGroup = True
        ButtonTool97.InstanceProps.IsFirstInGroup = True
        ButtonTool98.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool87, ButtonTool89, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool96, ButtonTool97, ButtonTool98, ButtonTool100})
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        ButtonTool99.SharedProps.AppearancesLarge.Appearance = Appearance49
        Appearance50.Image = CType(resources.GetObject("Appearance50.Image"), Object)
        ButtonTool99.SharedProps.AppearancesSmall.Appearance = Appearance50
        ButtonTool99.SharedProps.Caption = "DeleteJob"
        Appearance51.Image = CType(resources.GetObject("Appearance51.Image"), Object)
        ButtonTool101.SharedProps.AppearancesLarge.Appearance = Appearance51
        Appearance52.Image = CType(resources.GetObject("Appearance52.Image"), Object)
        ButtonTool101.SharedProps.AppearancesSmall.Appearance = Appearance52
        ButtonTool101.SharedProps.Caption = "Realtime"
        ButtonTool101.SharedProps.Visible = False
        Appearance53.Image = CType(resources.GetObject("Appearance53.Image"), Object)
        ButtonTool102.SharedProps.AppearancesLarge.Appearance = Appearance53
        Appearance54.Image = CType(resources.GetObject("Appearance54.Image"), Object)
        ButtonTool102.SharedProps.AppearancesSmall.Appearance = Appearance54
        ButtonTool102.SharedProps.Caption = "Receive (Scope) Realtime Feed"
        Appearance55.Image = CType(resources.GetObject("Appearance55.Image"), Object)
        ButtonTool103.SharedProps.AppearancesLarge.Appearance = Appearance55
        Appearance56.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        ButtonTool103.SharedProps.AppearancesSmall.Appearance = Appearance56
        ButtonTool103.SharedProps.Caption = "Bust Out"
        ButtonTool106.SharedProps.Caption = "SpeechCAT 6 Conversion Utility"
        ButtonTool107.SharedProps.Caption = "www.bririzo.com"
        ButtonTool108.SharedProps.Caption = "BririZo Forum"
        ButtonTool109.SharedProps.Caption = "Job Information"
        ButtonTool118.SharedProps.Caption = "Merge Transcripts"
        Appearance57.Image = CType(resources.GetObject("Appearance57.Image"), Object)
        ButtonTool110.SharedProps.AppearancesLarge.Appearance = Appearance57
        Appearance58.Image = CType(resources.GetObject("Appearance58.Image"), Object)
        ButtonTool110.SharedProps.AppearancesSmall.Appearance = Appearance58
        ButtonTool110.SharedProps.Caption = "Transcribe"
        ButtonTool111.SharedProps.Caption = "Create SRE User"
        ButtonTool112.SharedProps.Caption = "Include Directory Setup"
        ButtonTool113.SharedProps.Caption = "Speaker Information Maintenance"
        Appearance59.Image = CType(resources.GetObject("Appearance59.Image"), Object)
        ButtonTool114.SharedProps.AppearancesLarge.Appearance = Appearance59
        Appearance60.Image = CType(resources.GetObject("Appearance60.Image"), Object)
        ButtonTool114.SharedProps.AppearancesSmall.Appearance = Appearance60
        ButtonTool114.SharedProps.Caption = "Copy"
        ButtonTool115.SharedProps.Caption = "Email Log File To Support"
        Appearance61.Image = CType(resources.GetObject("Appearance61.Image"), Object)
        ButtonTool117.SharedProps.AppearancesLarge.Appearance = Appearance61
        Appearance62.Image = CType(resources.GetObject("Appearance62.Image"), Object)
        ButtonTool117.SharedProps.AppearancesSmall.Appearance = Appearance62
        ButtonTool117.SharedProps.Caption = "Additional Dictation Options"
        Appearance63.Image = CType(resources.GetObject("Appearance63.Image"), Object)
        ButtonTool119.SharedProps.AppearancesLarge.Appearance = Appearance63
        Appearance64.Image = CType(resources.GetObject("Appearance64.Image"), Object)
        ButtonTool119.SharedProps.AppearancesSmall.Appearance = Appearance64
        ButtonTool119.SharedProps.Caption = "Copy Job"
        Appearance65.Image = CType(resources.GetObject("Appearance65.Image"), Object)
        ButtonTool120.SharedProps.AppearancesLarge.Appearance = Appearance65
        Appearance66.Image = CType(resources.GetObject("Appearance66.Image"), Object)
        ButtonTool120.SharedProps.AppearancesSmall.Appearance = Appearance66
        ButtonTool120.SharedProps.Caption = "Homework"
        ButtonTool120.SharedProps.Enabled = False
        Appearance67.Image = CType(resources.GetObject("Appearance67.Image"), Object)
        ButtonTool121.SharedProps.AppearancesLarge.Appearance = Appearance67
        Appearance68.Image = CType(resources.GetObject("Appearance68.Image"), Object)
        ButtonTool121.SharedProps.AppearancesSmall.Appearance = Appearance68
        ButtonTool121.SharedProps.Caption = "&Scope"
        ButtonTool121.SharedProps.Visible = False
        ButtonTool122.SharedProps.Caption = "Find"
        ButtonTool122.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        ButtonTool123.SharedProps.Caption = "Find Next"
        ButtonTool123.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F3
        ButtonTool124.SharedProps.Caption = "Convert Data Files (Transcription Path)"
        Appearance69.Image = CType(resources.GetObject("Appearance69.Image"), Object)
        ButtonTool125.SharedProps.AppearancesLarge.Appearance = Appearance69
        Appearance70.Image = CType(resources.GetObject("Appearance70.Image"), Object)
        ButtonTool125.SharedProps.AppearancesSmall.Appearance = Appearance70
        ButtonTool125.SharedProps.Caption = "Dictate"
        ButtonTool125.SharedProps.Visible = False
        ButtonTool126.SharedProps.Caption = "Delete Voice Data"
        ButtonTool127.SharedProps.Caption = "About"
        ButtonTool128.SharedProps.Caption = "Delete Orphaned Files"
        ButtonTool129.SharedProps.Caption = "Delete Extra Files"
        ButtonTool130.SharedProps.Caption = "Generate ASCII File"
        ButtonTool131.SharedProps.Caption = "Reassign Dates From Job File Name"
        Appearance71.Image = CType(resources.GetObject("Appearance71.Image"), Object)
        ButtonTool132.SharedProps.AppearancesLarge.Appearance = Appearance71
        Appearance72.Image = CType(resources.GetObject("Appearance72.Image"), Object)
        ButtonTool132.SharedProps.AppearancesSmall.Appearance = Appearance72
        ButtonTool132.SharedProps.Caption = "Media Controller Audio Browse"
        Appearance73.Image = CType(resources.GetObject("Appearance73.Image"), Object)
        ButtonTool133.SharedProps.AppearancesLarge.Appearance = Appearance73
        Appearance74.Image = CType(resources.GetObject("Appearance74.Image"), Object)
        ButtonTool133.SharedProps.AppearancesSmall.Appearance = Appearance74
        ButtonTool133.SharedProps.Caption = "Captioning"
        ButtonTool133.SharedProps.Visible = False
        Appearance75.Image = CType(resources.GetObject("Appearance75.Image"), Object)
        ButtonTool134.SharedProps.AppearancesLarge.Appearance = Appearance75
        Appearance76.Image = CType(resources.GetObject("Appearance76.Image"), Object)
        ButtonTool134.SharedProps.AppearancesSmall.Appearance = Appearance76
        ButtonTool134.SharedProps.Caption = "IBM ViaVoice Tools (SpeechGATE) "
        ButtonTool1.SharedProps.Caption = "Client Maintenance"
        ButtonTool32.SharedProps.Caption = "Compress Job"
        ButtonTool33.SharedProps.Caption = "Create Homework Files"
        ButtonTool142.SharedProps.Caption = "Edit Print Sets"
        ButtonTool143.SharedProps.Caption = "Login"
        ButtonTool143.SharedProps.Enabled = False
        ButtonTool143.SharedProps.Visible = False
        Appearance77.Image = CType(resources.GetObject("Appearance77.Image"), Object)
        ButtonTool144.SharedProps.AppearancesLarge.Appearance = Appearance77
        Appearance78.Image = CType(resources.GetObject("Appearance78.Image"), Object)
        ButtonTool144.SharedProps.AppearancesSmall.Appearance = Appearance78
        ButtonTool144.SharedProps.Caption = "Open In Scratch Pad"
        ButtonTool145.SharedProps.Caption = "Set Program View"
        Appearance79.Image = CType(resources.GetObject("Appearance79.Image"), Object)
        ButtonTool146.SharedProps.AppearancesLarge.Appearance = Appearance79
        Appearance80.Image = CType(resources.GetObject("Appearance80.Image"), Object)
        ButtonTool146.SharedProps.AppearancesSmall.Appearance = Appearance80
        ButtonTool146.SharedProps.Caption = "CART"
        ButtonTool146.SharedProps.Visible = False
        Appearance81.Image = CType(resources.GetObject("Appearance81.Image"), Object)
        ButtonTool147.SharedProps.AppearancesLarge.Appearance = Appearance81
        Appearance82.Image = CType(resources.GetObject("Appearance82.Image"), Object)
        ButtonTool147.SharedProps.AppearancesSmall.Appearance = Appearance82
        ButtonTool147.SharedProps.Caption = "Realtime Rules"
        Appearance83.Image = CType(resources.GetObject("Appearance83.Image"), Object)
        ButtonTool7_2.SharedProps.AppearancesLarge.Appearance = Appearance83
        Appearance84.Image = CType(resources.GetObject("Appearance84.Image"), Object)
        ButtonTool7_2.SharedProps.AppearancesSmall.Appearance = Appearance84
        ButtonTool7_2.SharedProps.Caption = "Seating Chart"
        ButtonTool8_1.SharedProps.Caption = "Move To Courtroom"
        ButtonTool1_1.SharedProps.Caption = "Move To Current"
        ButtonTool1_1.SharedProps.Enabled = False
        ButtonTool1_1.SharedProps.Visible = False
        PopupMenuTool11.SharedProps.Caption = "Cloud"
        ButtonTool1_2.InstanceProps.IsFirstInGroup = True
        ButtonTool3_1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1_2, ButtonTool2_1, ButtonTool3_1, ButtonTool4_1, PopupMenuTool2})
        Appearance85.Image = CType(resources.GetObject("Appearance85.Image"), Object)
        ButtonTool5_1.SharedProps.AppearancesLarge.Appearance = Appearance85
        Appearance86.Image = CType(resources.GetObject("Appearance86.Image"), Object)
        ButtonTool5_1.SharedProps.AppearancesSmall.Appearance = Appearance86
        ButtonTool5_1.SharedProps.Caption = "Upload Job"
        ButtonTool5_1.SharedProps.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance87.Image = CType(resources.GetObject("Appearance87.Image"), Object)
        ButtonTool6_1.SharedProps.AppearancesLarge.Appearance = Appearance87
        Appearance88.Image = CType(resources.GetObject("Appearance88.Image"), Object)
        ButtonTool6_1.SharedProps.AppearancesSmall.Appearance = Appearance88
        ButtonTool6_1.SharedProps.Caption = "Download Job"
        PopupMenuTool3_2.SharedProps.Caption = "Dropbox"
        PopupMenuTool3_2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8_2})
        ButtonTool140.SharedProps.Caption = "Give Permission"
        ButtonTool9_1.SharedProps.Caption = "New Download"
        ButtonTool141.SharedProps.Caption = "Upload Transcript"
        ButtonTool3_2.SharedProps.Caption = "Realtime Rules"
        Appearance89.Image = CType(resources.GetObject("Appearance89.Image"), Object)
        ButtonTool7_3.SharedProps.AppearancesLarge.Appearance = Appearance89
        Appearance90.Image = CType(resources.GetObject("Appearance90.Image"), Object)
        ButtonTool7_3.SharedProps.AppearancesSmall.Appearance = Appearance90
        ButtonTool7_3.SharedProps.Caption = "Key Pad"
        ButtonTool8_3.SharedProps.Caption = "Indexing / Condensing"
        ButtonTool1_3.SharedProps.Caption = "Indexing"
        ButtonTool2_2.SharedProps.Caption = "Condensing"
        ButtonTool4_2.SharedProps.Caption = "Clear Registration"
        ButtonTool5_2.SharedProps.Caption = "Search &Jobs"
        ButtonTool4_3.SharedProps.Caption = "Open Job Folder"
        ButtonTool5_3.SharedProps.Caption = "Open Case Folder"
        ButtonTool6_2.SharedProps.Caption = "Open Style Folder"
        ButtonTool7_4.SharedProps.Caption = "Open Print Set Folder"
        ButtonTool8_4.SharedProps.Caption = "Open Display Set Folder"
        Me.UltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool8, ButtonTool9, ButtonTool11, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool9, PopupMenuTool5, ButtonTool12, ButtonTool7, ButtonTool41, PopupMenuTool6, ButtonTool81, ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool85, ButtonTool86, PopupMenuTool10, ButtonTool99, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool118, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool117, ButtonTool119, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123, ButtonTool124, ButtonTool125, ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, ButtonTool133, ButtonTool134, ButtonTool1, ButtonTool32, ButtonTool33, ButtonTool142, ButtonTool143, ButtonTool144, ButtonTool145, ButtonTool146, ButtonTool147, ButtonTool7_2, ButtonTool8_1, ButtonTool1_1, PopupMenuTool11, ButtonTool5_1, ButtonTool6_1, PopupMenuTool3_2, ButtonTool140, ButtonTool9_1, ButtonTool141, ButtonTool3_2, ButtonTool7_3, ButtonTool8_3, ButtonTool1_3, ButtonTool2_2, ButtonTool4_2, ButtonTool5_2, ButtonTool4_3, ButtonTool5_3, ButtonTool6_2, ButtonTool7_4, ButtonTool8_4})
        Me.UltraToolbarsManager.UseLargeImagesOnToolbar = True
        '
        '_SessionMgr_Toolbars_Dock_Area_Right
        '
        Me._SessionMgr_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SessionMgr_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SessionMgr_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._SessionMgr_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SessionMgr_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(458, 68)
        Me._SessionMgr_Toolbars_Dock_Area_Right.Name = "_SessionMgr_Toolbars_Dock_Area_Right"
        Me._SessionMgr_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 312)
        Me._SessionMgr_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_SessionMgr_Toolbars_Dock_Area_Top
        '
        Me._SessionMgr_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SessionMgr_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SessionMgr_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._SessionMgr_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SessionMgr_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._SessionMgr_Toolbars_Dock_Area_Top.Name = "_SessionMgr_Toolbars_Dock_Area_Top"
        Me._SessionMgr_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(458, 68)
        Me._SessionMgr_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager
        '
        '_SessionMgr_Toolbars_Dock_Area_Bottom
        '
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(158, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 380)
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.Name = "_SessionMgr_Toolbars_Dock_Area_Bottom"
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(458, 0)
        Me._SessionMgr_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager
        '
        'SortPanel
        '
        Me.SortPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SortPanel.Controls.Add(Me.TabControl1)
        Me.SortPanel.Controls.Add(Me.btnSearch)
        Me.SortPanel.Controls.Add(Me.Label1)
        Me.SortPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortPanel.Location = New System.Drawing.Point(0, 0)
        Me.SortPanel.Name = "SortPanel"
        Me.SortPanel.Size = New System.Drawing.Size(152, 113)
        Me.SortPanel.TabIndex = 2
        Me.SortPanel.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDate)
        Me.TabControl1.Controls.Add(Me.tpTitle)
        Me.TabControl1.Controls.Add(Me.tpAll)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 13)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(150, 75)
        Me.TabControl1.TabIndex = 0
        '
        'tpDate
        '
        Me.tpDate.Controls.Add(Me.SplitContainer1)
        Me.tpDate.Location = New System.Drawing.Point(4, 22)
        Me.tpDate.Name = "tpDate"
        Me.tpDate.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDate.Size = New System.Drawing.Size(142, 49)
        Me.tpDate.TabIndex = 0
        Me.tpDate.Text = "Date"
        Me.tpDate.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.dtPickerStart)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dtPickerEnd)
        Me.SplitContainer1.Size = New System.Drawing.Size(136, 43)
        Me.SplitContainer1.SplitterDistance = 66
        Me.SplitContainer1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label3.Location = New System.Drawing.Point(0, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Start Date"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtPickerStart
        '
        Me.dtPickerStart.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtPickerStart.Location = New System.Drawing.Point(0, 23)
        Me.dtPickerStart.Name = "dtPickerStart"
        Me.dtPickerStart.Size = New System.Drawing.Size(66, 20)
        Me.dtPickerStart.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(0, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "End Date"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtPickerEnd
        '
        Me.dtPickerEnd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtPickerEnd.Location = New System.Drawing.Point(0, 23)
        Me.dtPickerEnd.Name = "dtPickerEnd"
        Me.dtPickerEnd.Size = New System.Drawing.Size(66, 20)
        Me.dtPickerEnd.TabIndex = 0
        '
        'tpTitle
        '
        Me.tpTitle.Controls.Add(Me.txtJobTitleSearch)
        Me.tpTitle.Controls.Add(Me.Label4)
        Me.tpTitle.Location = New System.Drawing.Point(4, 22)
        Me.tpTitle.Name = "tpTitle"
        Me.tpTitle.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTitle.Size = New System.Drawing.Size(142, 49)
        Me.tpTitle.TabIndex = 1
        Me.tpTitle.Text = "Title"
        Me.tpTitle.UseVisualStyleBackColor = True
        '
        'txtJobTitleSearch
        '
        Me.txtJobTitleSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtJobTitleSearch.Location = New System.Drawing.Point(3, 26)
        Me.txtJobTitleSearch.Name = "txtJobTitleSearch"
        Me.txtJobTitleSearch.Size = New System.Drawing.Size(136, 20)
        Me.txtJobTitleSearch.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Job Title"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tpAll
        '
        Me.tpAll.Controls.Add(Me.btnAllJobs)
        Me.tpAll.Location = New System.Drawing.Point(4, 22)
        Me.tpAll.Name = "tpAll"
        Me.tpAll.Size = New System.Drawing.Size(142, 49)
        Me.tpAll.TabIndex = 2
        Me.tpAll.Text = "All Jobs"
        Me.tpAll.UseVisualStyleBackColor = True
        '
        'btnAllJobs
        '
        Me.btnAllJobs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnAllJobs.Location = New System.Drawing.Point(0, 0)
        Me.btnAllJobs.Name = "btnAllJobs"
        Me.btnAllJobs.Size = New System.Drawing.Size(142, 49)
        Me.btnAllJobs.TabIndex = 0
        Me.btnAllJobs.Text = "All Jobs"
        Me.btnAllJobs.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSearch.Location = New System.Drawing.Point(0, 88)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(150, 23)
        Me.btnSearch.TabIndex = 0
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Job Sorting"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnShowHide
        '
        Me.btnShowHide.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShowHide.ImageIndex = 0
        Me.btnShowHide.ImageList = Me.ImageList1
        Me.btnShowHide.Location = New System.Drawing.Point(420, 0)
        Me.btnShowHide.Name = "btnShowHide"
        Me.btnShowHide.Size = New System.Drawing.Size(38, 31)
        Me.btnShowHide.TabIndex = 0
        Me.btnShowHide.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "iconfinder_arrow-drop-down_326521.png")
        Me.ImageList1.Images.SetKeyName(1, "iconfinder_arrow-drop-up_326521.png")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnShowHide)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 68)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(458, 31)
        Me.Panel1.TabIndex = 1
        Me.Panel1.Visible = False
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 99)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SortPanel)
        Me.SplitContainer2.Size = New System.Drawing.Size(458, 113)
        Me.SplitContainer2.SplitterDistance = 152
        Me.SplitContainer2.TabIndex = 2
        Me.SplitContainer2.Visible = False
        '
        'FileMgr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(458, 403)
        Me.Controls.Add(Me.UltraTabStripControl)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtWords)
        Me.Controls.Add(Me.txtLinesPerPage)
        Me.Controls.Add(Me._SessionMgr_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._SessionMgr_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._SessionMgr_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._SessionMgr_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.Status)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FileMgr"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.UltraTabStripControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabStripControl.ResumeLayout(False)
        Me.UltraTabSharedControlsPage.ResumeLayout(False)
        CType(Me.picSC9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SortPanel.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpDate.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tpTitle.ResumeLayout(False)
        Me.tpTitle.PerformLayout()
        Me.tpAll.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents _SessionMgr_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _SessionMgr_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _SessionMgr_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _SessionMgr_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraTabStripControl As Infragistics.Win.UltraWinTabControl.UltraTabStripControl
    Friend WithEvents UltraTabSharedControlsPage As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents timerOneShot As System.Windows.Forms.Timer
End Class
