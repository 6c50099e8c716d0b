Option Strict On
Option Explicit On

Imports Infragistics.Win.Misc
Imports Sharp

''' <summary>
''' Job-information dialog used for creating a job: it preloads the last-used case and display set,
''' fills speaker and untranslate defaults, may add an engine chooser, and on Apply fills in the job
''' before the base Apply runs.
''' </summary>
Public Class NewJob

    Public Sub New(ByVal fFromCourtRoom As Boolean)
        MyBase.New(Nothing, True, fFromCourtRoom, gProduct.RemoteScopist, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        With mJob
            .CaseFile = gOptions.LastCaseFile
            ' The last display set is passed through GetValidDisplaySetFile rather than used
            ' directly.
            .DisplaySetFile = DisplaySet.GetValidDisplaySetFile(gOptions.LastDisplaySetFile)
        End With
        Me.Text = "New Job"
    End Sub

    Public ReadOnly Property File() As String
        Get
            Return mJob.File
        End Get
    End Property

    ''' <summary>
    ''' Speaker and untranslate sources fall back to "Style" when the options leave them empty; both
    ''' this and the engine chooser are skipped for the GarrozoLite product.
    ''' </summary>
    Private Sub NewJob_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If gProduct.GarrozoLite = False Then
                mJob.SpeakerSource = gOptions.DefaultSpeakerSource
                If mJob.SpeakerSource = String.Empty Then
                    mJob.SpeakerSource = "Style"
                End If
                mJob.UntransSource = gOptions.DefaultUntransSource
                If mJob.UntransSource = String.Empty Then
                    mJob.UntransSource = "Style"
                End If
                UpdateSpeakers()
                UpdateUntrans(True)
            End If
            ucSpeakers.Reset()
            If (gOptions.EngineCount > 1) AndAlso (gProduct.GarrozoLite = False) Then
                AddEnginePromptLocal()
            End If
            txtTitle.SelectAll()
            txtTitle.Focus()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "NewJob", "NewJob_Load")
            mStatus.ErrorMsg("There was a problem initializing the new job screen.")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the case label and combo down by their height plus 15 pixels, and moves the case
    ''' editor down by the same amount while shrinking it; yLoc is taken from the label's top before
    ''' the move, so the engine prompt lands in the freed space.
    ''' </summary>
    Private Sub AddEnginePromptLocal()
        Me.SuspendLayout()
        Dim yLoc As Integer = lblCase.Top + 32
        With cboCase
            .Top += (.Height + 15)
        End With
        With lblCase
            .Top += (.Height + 15)
        End With
        Me.ucCaseEditor.SuspendLayout()
        ucCaseEditor.Top += cboCase.Height + 15
        ucCaseEditor.Height -= (cboCase.Height + 1)
        Me.ucCaseEditor.ResumeLayout()

        ' These controls are created only here, so when this method does not run mcboEngine stays
        ' Nothing and CreateJob uses the default engine.
        Me.mlblEngine = New UltraLabel()
        Me.mcboEngine = New Infragistics.Win.UltraWinGrid.UltraCombo
        AddEnginePrompt(Me.Controls, lblCase, cboCase, _
            mlblEngine, mcboEngine, gOptions.EngineDefault, yLoc)
        Me.ResumeLayout()
    End Sub

    Private Sub mcboEngine_InitializeLayout(ByVal sender As Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
        Handles mcboEngine.InitializeLayout
        ' Shows only the Text column, with no header, sized to fill the dropdown.
        With e.Layout
            .Bands(0).ColHeadersVisible = False
            .Bands(0).Columns("Count").Hidden = True
            .Bands(0).Columns("Text").Width = mcboEngine.Width - 5
        End With
    End Sub

    Public Overrides Function Apply() As Boolean
        Try
            ' And does not short-circuit, so the base Apply runs even when CreateJob fails; the
            ' result is True only if both succeed.
            Return CreateJob() And MyBase.Apply()
        Catch ex As System.Exception
            gLogger.WriteException(ex, "NewJob", "Apply")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False when CheckCreateCase rejects the case or anything throws, since the function's
    ''' default result is False.
    ''' </summary>
    Private Function CreateJob() As Boolean
        Try
            If CheckCreateCase() Then
                ' The selected case row's Text2 cell supplies the case file from which the case
                ' and its style are opened.
                Dim caseNew As New ASCase(cboCase.SelectedRow.Cells("Text2").Text)
                Dim oStyle As New Style(caseNew.StyleFile)
                With mJob
                    If Not (mcboEngine Is Nothing) Then
                        .EngineType = CType(mcboEngine.Value, DisplayedJob.jEngineType)
                    Else
                        .EngineType = CType(gOptions.EngineDefault, DisplayedJob.jEngineType)
                    End If
                    .HideLineNumbers = Not gOptions.UseLineNumbers
                    ' The style's display set replaces the one in the dialog only when that option
                    ' is on and the file exists.
                    If gOptions.UseDisplaySetFromStyle AndAlso _
                        IO.File.Exists(oStyle.DisplaySetFile) Then
                        .DisplaySetFile = oStyle.DisplaySetFile
                    End If
                    .Version = Application.ProductVersion
                    ' Copies all 250 slots, 0 to 249, of speakers, their config and untranslates.
                    For iIndex As Integer = 0 To 249
                        .Speakers(iIndex) = ucSpeakers.Item(iIndex)
                        .Config(iIndex) = ucSpeakers.Config(iIndex)
                        .Untranslates(iIndex) = ucUntrans(iIndex)
                    Next
                    .TagFile = UniqueNewFileName(gProduct.PathNotes, "tag", Nothing, "", "", "")
                    If gOptions.UseLogin Then
                        .UserName = gOptions.User
                        .Room = gOptions.Room
                        .Division = gOptions.Division
                        .Judge = gOptions.Judge
                    End If
                End With
                ' Remembered so that the next NewJob starts on this case and style.
                gOptions.LastCaseFile = caseNew.File
                gOptions.LastStyleFile = caseNew.StyleFile
                Return True
            End If
        Catch ex As System.Exception
            gLogger.WriteException(ex, "NewJob", "CreateJob")
        End Try
    End Function

    ''' <summary>
    ''' Deletes the job's file when the dialog is cancelled.
    ''' </summary>
    Public Overrides Sub Cancel()
        SafeDelete(mJob.File)
    End Sub

    ''' <summary>
    ''' Runs on every activation: when the style folder holds no style files, the user is told to
    ''' create one, the job file is deleted and the form closes.
    ''' </summary>
    Private Sub NewJob_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            Dim oStyles As String() = Nothing
            If FileUtils.GetFileList(gProduct.PathStyle, "style", oStyles, 0) = False Then
                MsgBox(String.Format("Please create a {0} before creating a Job and {1}.", gOptions.StyleIsCalled, gOptions.CaseIsCalled), MsgBoxStyle.Information, String.Format("Please Create A {0} First", gOptions.StyleIsCalled))
                Me.Cancel()
                Me.Close()
            End If
        Catch ex As System.Exception
            gLogger.WriteException(ex, "NewJob", "NewJob_Activated")
            Me.Close()
        End Try
    End Sub

End Class
