Imports System.IO

Partial Public Class Transcribe

    Private mJob As Job
    Private mStream As UtteranceStreamLib.UtteranceStream = New UtteranceStreamLib.UtteranceStream
    Private WithEvents mcboEngine As Infragistics.Win.UltraWinGrid.UltraCombo
    Private mlblEngine As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' Filled one slot at a time by PopulateChoices and bound as the data source of cboWaveFile,
    ''' where column Text1 is the visible label and column Text2 holds the file path that WaveFile
    ''' returns.
    ''' </summary>
    Private mChoices As MemoryTextPair()
    ''' <summary>
    ''' UseChoice returns the selected row index, so the order of these entries is the mapping:
    ''' index 0 is the first entry and index 1 the second.
    ''' </summary>
    Private msUse As String() = New String() {"Scope", "Realtime"}
    Private mfUseHomework As Boolean

    Public Sub New(ByVal sFile As String, Optional ByVal fUseHomework As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mJob = New Job(sFile)

        ' In homework mode the list shrinks to one entry, so UseChoice can only return 0, and the
        ' combo is disabled below.
        If fUseHomework Then
            mfUseHomework = True
            ReDim msUse(0)
            msUse(0) = "Dragon Quik Correcter"
        End If

        With cboUse
            .DataSource = msUse
            .DataBind()
            ' Selecting row 0 up front gives UseChoice a row to read even if the user never opens
            ' the list.
            .SelectedRow = .Rows(0)
            .DropDownWidth = .Width
            ' The mode is locked when homework mode is on or when the product flag checked here is
            ' set; the user still sees the preselected first row.
            .Enabled = Not mfUseHomework AndAlso Not Main.gProduct.GarrozoPro
        End With
    End Sub

#Region " Properties "

    Public ReadOnly Property WaveFile() As String
        Get
            ' Reads the hidden Text2 column (the path), not the displayed Text1 label; this relies
            ' on PopulateChoices having selected a row.
            Return CStr(cboWaveFile.SelectedRow.Cells("Text2").Value)
        End Get
    End Property

    Public ReadOnly Property EngineType() As SpchGateLib.eEngineType
        Get
            ' mcboEngine stays Nothing unless Load found more than one engine and homework mode is
            ' off.
            If mcboEngine Is Nothing Then
                'No engine prompt is shown.  Use the default engine.
                Return Main.gOptions.EngineDefault
            Else
                ' The hidden Count column carries the engine value, which is cast back to the enum
                ' here.
                Return CType(mcboEngine.SelectedRow.Cells("Count").Value, SpchGateLib.eEngineType)
            End If
        End Get
    End Property

    Public ReadOnly Property UseChoice() As Integer
        Get
            '0 = Scope*, 1 = RealTime
            '*Scope is really Realtime with additional Scope tools
            Return cboUse.SelectedRow.Index
        End Get
    End Property

#End Region

#Region " Event Handlers "

    Private Sub Transcribe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' False means no mono track and no supported acquired file was found, so the dialog closes
        ' and tells the user.
        If Not PopulateChoices() Then
            Close()
            MsgBox("This job has no audio files to transcribe.", MsgBoxStyle.Information Or MsgBoxStyle.OKOnly, "No Audio Files Found")
        ElseIf Main.gOptions.EngineCount > 1 AndAlso Not mfUseHomework Then
            AddEnginePromptLocal()
        End If
    End Sub

    Private Sub AddEnginePromptLocal()
        mlblEngine = New Infragistics.Win.Misc.UltraLabel
        mcboEngine = New Infragistics.Win.UltraWinGrid.UltraCombo
        Main.AddEnginePrompt(Me.Controls, lblWaveFile, cboWaveFile, mlblEngine, mcboEngine, mJob.EngineType, -1)
        'Reposition other controls
        With cboWaveFile
            ' Rows move down to make room for the engine prompt. With the designer sizes (combo
            ' 22, label 23), the combo moves from 18 to 50, its label from 18 to 46, both use
            ' controls from 46 to 79, and the form grows 43 pixels.
            .Top = .Top + .Height + 10
        End With
        lblWaveFile.Top = lblWaveFile.Top + lblWaveFile.Height + 5
        lblUse.Top = lblUse.Top + lblWaveFile.Height + 10
        cboUse.Top = cboUse.Top + lblWaveFile.Height + 10
        'Increase Height of form to accomodate prompt
        Me.Height = Me.Height + lblWaveFile.Height + 20
    End Sub

    Private Sub mcboEngine_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles mcboEngine.InitializeLayout
        With e.Layout
            .Bands(0).ColHeadersVisible = False
            ' Count is hidden because it only carries the engine value that EngineType reads.
            .Bands(0).Columns("Count").Hidden = True
            .Bands(0).Columns("Text").Width = mcboEngine.Width - 5
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Adds the job's mono tracks first, then acquired files with a supported audio extension. j
    ''' counts the added entries and is also the next free index. It binds and selects the first
    ''' entry, or returns False when nothing qualifies.
    ''' </summary>
    Private Function PopulateChoices() As Boolean
        Dim s As String
        Dim i As Integer, j As Integer

        With mJob
            If .WaveFileCount > 0 Then
                For i = 0 To .WaveFileCount - 1
                    ' Stereo tracks are never offered; only mono recordings are added.
                    If Not .IsStereo(i) Then
                        ReDim Preserve mChoices(j)
                        mChoices(j) = New MemoryTextPair(.TrackName(i), .WaveFile(i))
                        j += 1
                    End If
                Next
            End If

            If .AcquiredFileCount > 0 Then
                For i = 0 To .AcquiredFileCount - 1
                    ' Upper-casing the extension lets ".wav" and ".Wav" match the same list.
                    s = Path.GetExtension(.AcquiredFile(i)).ToUpper
                    If s = ".WAV" OrElse s = ".MP3" OrElse s = ".WMA" OrElse s = ".DSS" Then
                        ReDim Preserve mChoices(j)
                        ' The number comes from i + 1, not j, so skipped files leave gaps: a .txt
                        ' at index 0 and a .wav at index 1 gives "Aquired File 2".
                        mChoices(j) = New MemoryTextPair("Aquired File " & (i + 1).ToString & " (" & Path.GetFileName(.AcquiredFile(i)) & ")", .AcquiredFile(i))
                        j += 1
                    End If
                Next
            End If

        End With
        If j = 0 Then
            Return False
        Else
            With cboWaveFile
                .DataSource = mChoices
                .DataBind()
                .DropDownWidth = .Width
                .SelectedRow = .Rows(0)
            End With
            Return True
        End If
    End Function

    Private Sub cboWaveFile_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboWaveFile.InitializeLayout
        ' Shows the track label and keeps the path in the hidden Text2 column.
        cboWaveFile.DisplayMember = "Text1"
        With e.Layout.Bands(0)
            .ColHeadersVisible = False
            .Columns("Text2").Hidden = True
            .Columns("Text1").Width = cboWaveFile.Width - 5
        End With
    End Sub

    Private Sub cboUse_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboUse.InitializeLayout
        With e.Layout.Bands(0)
            .ColHeadersVisible = False
            ' Uses cboWaveFile's width; both combos share the designer width of 464, so the
            ' columns line up.
            .Columns(0).Width = cboWaveFile.Width - 5
        End With
    End Sub
End Class
