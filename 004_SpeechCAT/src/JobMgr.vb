Option Strict Off
Option Explicit On 
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms

Partial Public Class JobMgr
    Inherits FileMgr

    Private mJobs() As DisplayedJob
    Private miCount As Integer
    Private mJobFieldDisplayInfo As New JobFieldDisplayInfo

    Private msOpenFile As String = ""
    Private msTranscribeFile As String = ""
    Private msPresentFile As String
    Private mhWndGarrozo As Integer

    Private mSizeSaver As FormSizeSaver

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Builds the window in a fixed order: the base class receives the job path from
    ''' gProduct.SetJobPath(), the designer components are created, and then the toolbar, captions,
    ''' view options and starting tab are set up on top of them.
    ''' </summary>
    Public Sub New()
        MyBase.New("job", gProduct.SetJobPath(), "DisplayDate", True)

        InitializeComponent()

        ' AddTools runs after InitializeComponent so that it works on the finished form. Making
        ' the Menu toolbar visible here repeats the last step inside AddTools, so the menu shows
        ' even if AddTools stops early on an exception.
        AddTools()
        ToolbarVisibility("Menu") = True

        SetFormText()
        Me.grdFiles.Text = "Jobs"

        ' The sort panel and Panel1 are shown and SplitContainer2 is hidden after the view options
        ' are applied, so these three settings are the ones in force when the form opens.
        SetOptionsForView()
        Me.SortPanel.Visible = True
        Me.SplitContainer2.Visible = False
        Me.Panel1.Visible = True

        ' Select the proper tab via the options if available.
        With UltraTabStripControl
            ' Courtroom List is chosen only when OpenInCourtroom is set and the edition qualifies.
            ' For example, SpeechCATPro with the court-reporting view opens there, and
            ' Transcriptionist opens there whatever the view. SpeechCATPro in any other view, and
            ' every other edition, falls back to Current.
            If (gOptions.OpenInCourtroom AndAlso ((gProduct.SpeechCATPro AndAlso gOptions.ViewIs(Options.View.CourtReporting, True)) OrElse gProduct.Transcriptionist)) Then
                .SelectedTab = .Tabs("Courtroom List")
            Else
                .SelectedTab = .Tabs("Current")
                ' Setting SelectedTab alone is not enough when the Current tab is hidden, so
                ' SwitchTab is also called to bring up its contents.
                If Not .Tabs("Current").Visible Then SwitchTab("Current")
            End If
        End With

        ' The width section is named only at the end, after the starting tab has been chosen.
        mWidths.Section = "JobMgr"
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit Dispose. The base class is disposed in
        ' both cases, so FileMgr cleanup always runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    ''' <summary>
    ''' Tab widths are set on Shown, when TabControl1 has its final on-screen width. Any exception
    ''' is logged under JobMgr_Shown and the form stays open.
    ''' </summary>
    Private Sub JobMgr_Shown() Handles Me.Shown
        Try
            For i As Integer = 0 To 2
                ' Division binds tighter than subtraction, so with a 600-pixel control and three
                ' pages each page gets 600 / 3 - 1 = 199.
                TabControl1.TabPages(i).Width = CInt(TabControl1.Width / TabControl1.TabPages.Count - 1)
            Next
            ' Giving the button a width equal to its height makes it square.
            btnShowHide.Width = btnShowHide.Height
        Catch ex As Exception
            gLogger.WriteException(ex, "JobMgr", "JobMgr_Shown")
        End Try
    End Sub

    ''' <summary>
    ''' Sets which tools exist, which are enabled and how they are labelled, one edition flag at a
    ''' time. Later assignments overwrite earlier ones, so the order of these statements decides the
    ''' final state.
    ''' </summary>
    Private Sub AddTools()
        Try
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro Then
                ' A tool must be created before InsertTool can place it, so CreateTool always
                ' comes first in each pair.
                mUltraToolbarHelper.CreateTool("Default Speaker and Untrans Sources", Nothing, Nothing, Shortcut.None)
                mUltraToolbarHelper.InsertTool("Edit", "Seating Chart Editor", "Default Speaker and Untrans Sources", True)
            End If
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
                mUltraToolbarHelper.CreateTool("USB Sleep Settings", Nothing, Nothing, Shortcut.None)
                mUltraToolbarHelper.InsertTool("Help", "Manual", "USB Sleep Settings", False)
            End If

            ' These tools start disabled for every edition. Analysis and SpeechGATE Options are
            ' set again further down for Transcriptionist and SpeechCATPro, and that later value
            ' is the one that stays.
            Me.ToolbarItemEnabled("Analysis") = False
            Me.ToolbarItemEnabled("SpeechGATE Options") = False
            Me.ToolbarItemEnabled("SpeechCAT 6 Conversion Utility") = False
            Me.ToolbarItemEnabled("Reassign Dates From Job File Name") = False

            ' Both the toolbar state and the item state of Login follow UseLogin, so the two never
            ' disagree.
            If gOptions.UseLogin Then
                Me.ToolbarItemEnabled("Login") = True
                Me.ToolbarItemEnabled("Login") = True
            Else
                Me.ToolbarItemEnabled("Login") = False
                Me.ToolbarItemEnabled("Login") = False
            End If

            Me.ToolbarItemEnabled("Client Maintenance") = False

            ' The MediaController edition turns off the export, transcription and editing tools
            ' that the other editions keep.
            If gProduct.MediaController Then
                Me.ToolbarItemEnabled("Export") = False
                Me.ToolbarItemEnabled("Transcribe") = False
                Me.ToolbarItemEnabled("Generate Ascii File") = False
                Me.ToolbarItemEnabled("Job Information") = False
                Me.ToolbarItemEnabled("Copy Job") = False
                Me.ToolbarItemEnabled("Export") = False
                Me.ToolbarItemEnabled("Edit Cases") = False
                Me.ToolbarItemEnabled("Edit Styles") = False
                Me.ToolbarItemEnabled("Edit Display Sets") = False
                Me.ToolbarItemEnabled("Edit Print Sets") = False
                Me.ToolbarItemEnabled("Speaker Information Maintenance") = False
            End If

            If gProduct.GarrozoLite Then
                Me.ToolbarItemEnabled("Copy Job") = False
            End If

            If Not gProduct.SpeechCATPro AndAlso Not gProduct.GarrozoPro AndAlso Not gProduct.GarrozoLite Then
                ToolbarItemEnabled("Sound Setup") = False
            End If

            ' Assigning the flag directly enables the tool for SpeechCATPro and disables it for
            ' every other edition in a single statement.
            Me.ToolbarItemEnabled("Indexing / Condensing") = gProduct.SpeechCATPro

            If Not gProduct.SpeechCATPro Then
                Me.ToolbarItemEnabled("Indexing") = False
                Me.ToolbarItemEnabled("Condensing") = False
                Me.ToolbarItemEnabled("Set Program View") = False
            End If

            Me.ToolbarItemEnabled("Realtime Rules") = False

            If Not gProduct.SpeechCATPro AndAlso Not gProduct.GarrozoPro AndAlso Not gProduct.Transcriptionist Then Me.ToolbarItemEnabled("Custom Rule Folders") = False

            ' Open is disabled for every edition.
            Me.ToolbarItemEnabled("Open") = False
            Me.ToolbarItemEnabled("Realtime") = gProduct.SpeechCATPro
            Me.ToolbarItemEnabled("Scope2") = gProduct.RemoteScopist
            Me.ToolbarItemEnabled("Merge Transcripts") = (gProduct.Transcriptionist OrElse gProduct.GarrozoPro OrElse gProduct.RemoteScopist OrElse gProduct.SpeechCATPro)
            Me.ToolbarItemEnabled("Scope") = (gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro)
            Me.ToolbarItemEnabled("Present") = True

            ' When the product is both MediaController and GarrozoLite, the GarrozoLite caption
            ' set further down replaces this one.
            If gProduct.MediaController Then Me.ToolbarItemCaption("Present") = "Media Controller"

            Me.ToolbarItemEnabled("Include Directory Setup") = (gProduct.SpeechCATPro OrElse gProduct.Transcriptionist OrElse gProduct.RemoteScopist OrElse gProduct.GarrozoPro)
            Me.ToolbarItemEnabled("Convert Data Files") = False

            If gProduct.Transcriptionist Then
                Me.ToolbarItemEnabled("Dictate") = True
                ' The Scope tool is captioned Edit for Transcriptionist, and for SpeechCATPro in
                ' the captioning view.
                Me.ToolbarItemCaption("Scope") = "Edit"
            End If
            If gProduct.SpeechCATPro AndAlso gOptions.ViewIs(Options.View.Captioning, False) Then
                Me.ToolbarItemCaption("Scope") = "Edit"
            End If

            Me.ToolbarItemEnabled("SpeechGATE Options") = (gProduct.Transcriptionist OrElse gProduct.SpeechCATPro)
            Me.ToolbarItemEnabled("Delete Voice Data") = False
            Me.ToolbarItemCaption("Delete") = "Delete Job"
            Me.ToolbarVisibility("Menu") = True
            Me.ToolbarItemEnabled("Create SRE User") = (gProduct.Transcriptionist OrElse gProduct.SpeechCATPro)
            Me.ToolbarItemEnabled("Tools (SpeechGATE)") = False
            Me.ToolbarItemEnabled("Analysis") = (gProduct.Transcriptionist OrElse gProduct.SpeechCATPro)
            Me.ToolbarItemEnabled("Homework") = gProduct.SpeechCATPro

            ' Everything from here on fills the Main toolbar, docked on row 1. Each edition check
            ' decides which tools this toolbar receives.
            Dim sTb As String = "Main"
            ToolbarSetDockedRow(sTb, 1)
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
                ToolAdd(sTb, "Record")
            End If
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.Transcriptionist Then
                ' Transcribe is added only when at least one engine is configured. With an
                ' EngineCount of zero its item is disabled instead, and editions outside these
                ' three have both its item and its toolbar state disabled.
                If gOptions.EngineCount > 0 Then
                    ToolAdd(sTb, "Transcribe")
                Else
                    ToolbarItemEnabled("Transcribe") = False
                End If
            Else
                ToolbarItemEnabled("Transcribe") = False
                ToolbarItemEnabled("Transcribe") = False
            End If
            If gProduct.SpeechCATPro OrElse gProduct.Transcriptionist Then
                ToolAdd(sTb, "Bust Out")
            End If
            If Not gProduct.GarrozoLite Then ToolAdd(sTb, "Scope")
            ToolAdd(sTb, "Present")
            If gProduct.SpeechCATPro Then
                ToolAdd(sTb, "Homework")
                ToolAdd(sTb, "Open In Scratch Pad")
                ' SpeechCATPro gets Open In Scratch Pad on the toolbar, but it starts disabled.
                Me.ToolbarItemEnabled("Open In Scratch Pad") = False
            End If
            If gProduct.SpeechCATPro OrElse gProduct.RemoteScopist Then ToolAdd(sTb, "Receive (Scope) Realtime Feed")
            If gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro _
                OrElse gProduct.GarrozoLite Then
                ToolAdd(sTb, "Move To History")
                ToolAdd(sTb, "Reopen")
            End If
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
                ToolAdd(sTb, "Sound Setup")
            End If
            ' Copy Job is added before View Notes because View Notes is inserted relative to it.
            ToolAdd(sTb, "Copy Job")
            If gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
                ' View Notes is the only tool here created with an image, taken from the project
                ' resources.
                mUltraToolbarHelper.CreateTool("View Notes", Nothing, My.Resources.viewNotes, Shortcut.None)
                mUltraToolbarHelper.InsertButton(sTb, "Copy Job", "View Notes")
            End If
            ToolAdd(sTb, "Import")
            ToolAdd(sTb, "Export")
            If gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro OrElse gProduct.GarrozoLite Then
                ToolAdd(sTb, "Job Archive")
                ToolAdd(sTb, "Audio Archive")
            End If
            If Not gProduct.GarrozoLite Then ToolAdd(sTb, "Media Controller Audio Browse")
            ToolAdd(sTb, "Defaults")
            If gProduct.Transcriptionist OrElse gProduct.SpeechCATPro OrElse gProduct.GarrozoPro Then
                ' Scratch Pad needs both a qualifying edition and at least one engine.
                If gOptions.EngineCount > 0 Then ToolAdd(sTb, "Scratch Pad")
            End If
            ' GarrozoLite restrictions are applied after the toolbar is built, so they override
            ' the states set above, including re-disabling Reopen after it was added.
            If gProduct.GarrozoLite Then
                Me.ToolbarItemEnabled("Scratch Pad") = False
                Me.ToolbarItemEnabled("Generate ASCII File") = False
                Me.ToolbarItemEnabled("Create Homework Files") = False
                Me.ToolbarItemEnabled("Edit Cases") = False
                Me.ToolbarItemEnabled("Edit Styles") = False
                Me.ToolbarItemEnabled("Edit Display Sets") = False
                Me.ToolbarItemEnabled("Edit Print Sets") = False
                Me.ToolbarItemEnabled("Speaker Information Maintenance") = False
                Me.ToolbarItemEnabled("Reassign Dates From Job File Name") = False
                Me.ToolbarItemEnabled("Reopen") = False
                Me.ToolbarItemCaption("Present") = "Go To Word Processor"
            End If
            If gProduct.RemoteScopist Then
                Me.ToolbarItemEnabled("Create Homework Files") = False
                ' RemoteScopist gets its realtime feed item explicitly enabled, and Create
                ' Homework Files disabled.
                Me.ToolbarItemEnabled("Receive (Scope) Realtime Feed") = True
            End If
        Catch ex As Exception
            ' An exception skips all remaining setup. It is logged, and the status bar reports it,
            ' but the constructor still goes on to set captions, options and the starting tab.
            gLogger.WriteException(ex, "JobMgr", "AddTools")
            mStatus.ErrorMsg("There was a problem adding tools.")
        End Try
    End Sub

End Class
