Option Strict Off
Option Explicit On 
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms

''' <summary>
''' Grid panel holding 250 speaker rows, one FileCountedTextTripple per speaker, whose Text3 field
''' stores that speaker's chosen configuration name.
''' </summary>
Public Class Speakers

    ''' <summary>
    ''' When True, the Text3 column is shown with the config combo as its editor, and the Text
    ''' column is narrowed by its width; set it through UseSpeakerConfig so the layout is rebuilt.
    ''' </summary>
    Private mfUseSpeakerConfig As Boolean
    ' Plus code to support storing and retrieving of the speaker configuration
    Private miDisregardCount As Integer
    ' Used to suss out whether in Delete mode to suppress speaker matching
    Private msConfigs() As String = New String() {Style.DefaultSpeakerConfigName1, Style.DefaultSpeakerConfigName2}

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Default indexer over the two config names, so valid indices are 0 and 1. Get has no handler,
    ''' so a bad index throws to the caller; Set logs it and leaves the array unchanged.
    ''' </summary>
    Default Public Property SpeakerConfigName(ByVal iIndex As Integer) As String
        Get
            Return Me.msConfigs(iIndex)
        End Get
        Set(ByVal value As String)
            Try
                Me.msConfigs(iIndex) = value
            Catch ex As Exception
                gLogger.WriteException(ex, "Speakers", "SpeakerConfigName")
            End Try
        End Set
    End Property

    Public Property UseSpeakerConfig() As Boolean
        Get
            UseSpeakerConfig = mfUseSpeakerConfig
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored before Reset and GridResize run, since GridResize and
            ' SetExtraLayoutInfo branch on it.
            mfUseSpeakerConfig = Value
            Reset()
            GridResize()
        End Set
    End Property

    Public Sub ShowSpeakerInfo()
        If Not (Me.grd Is Nothing) AndAlso Not (Me.grd.ActiveRow Is Nothing) Then
            Try
                ' Commits any pending cell edit to the bound object, so the lookup below sees the
                ' name as typed.
                Me.grd.UpdateData()
                With CType(Me.grd.ActiveRow.ListObject, FileCountedTextTripple)
                    ' Passes the name, the speaker number and the extra text. A non-Nothing return
                    ' replaces the Text cell's value.
                    Dim sGender As String = Main.ShowSpeakerInfoForShortName(.Text, CInt(.Count), .Text2, Me.ParentForm)
                    If Not (sGender Is Nothing) Then Me.grd.ActiveRow.Cells("Text").Value = sGender
                End With
            Catch ex As Exception
                gLogger.WriteException(ex, "Speakers", "ShowSpeakerInfo")
            End Try
        End If
    End Sub

    Public Property Config(ByVal iIndex As Integer) As String
        Get
            Try
                ' Only the upper bound is checked. An index of 250 or more returns Nothing, and a
                ' negative index throws, is logged, and also yields Nothing.
                If iIndex < 250 Then
                    Config = mItems(iIndex).Text3
                Else
                    Config = Nothing
                End If
                ' Leaves early to keep the value just assigned; the Nothing assignment below runs
                ' only after a caught exception.
                Exit Property
            Catch ex As Exception
                gLogger.WriteException(ex, "Speakers", "Config Get")
            End Try
            Config = Nothing
        End Get
        Set(ByVal Value As String)
            Try
                ' Writes at index 250 or above are silently ignored.
                If iIndex < 250 Then mItems(iIndex).Text3 = Value
            Catch ex As Exception
                gLogger.WriteException(ex, "Speakers", "Config Set")
            End Try
        End Set
    End Property

    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grd.KeyDown
        Try
            If (Me.grd Is Nothing) OrElse (Me.grd.ActiveRow Is Nothing) OrElse (Me.grd.DataSource Is Nothing) Then Exit Sub
            If e.KeyCode = Keys.Back Then
                Me.miDisregardCount = 4
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Speakers", "grd_KeyDown")
        End Try
    End Sub

    Private Sub grd_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.CellChange
        Try
            If (Me.grd Is Nothing) OrElse (Me.grd.ActiveRow Is Nothing) OrElse (Me.grd.DataSource Is Nothing) Then Exit Sub
            ' Reset extra text (such as sexes) when user types in new name
            If e.Cell.Text = "" Then
                CType(Me.grd.ActiveRow.ListObject, FileCountedTextTripple).Text2 = ""
            End If
            ' After a Backspace sets 4, the next three changes bring it to 3, 2 and 1 and skip
            ' matching. The fourth reaches 0, and completion resumes.
            If Me.miDisregardCount > 0 Then
                Me.miDisregardCount -= 1
            End If
            If Me.miDisregardCount = 0 Then
                ' Cleared before every lookup, so a match left over from an earlier keystroke is
                ' not reported.
                gSpeakerInfo.MatchComplete = False
                ' Completes only when a speaker is found, the cell is still being edited, and
                ' autocomplete is enabled in the options.
                If gSpeakerInfo.Find(e.Cell.Text, "") AndAlso (Not Me.grd.ActiveCell Is Nothing) AndAlso Me.grd.ActiveCell.IsInEditMode AndAlso gOptions.SpeakerAutocompleteOn Then
                    Dim Cell As UltraGridCell = Me.grd.ActiveRow.Cells("Text")
                    Cell.Activate()
                    ' Keeps the caret position, writes the full short name, and selects the added
                    ' tail. For example, with "Jo" typed, SelStart is 2; "John" is written, and
                    ' SelLength 2 selects "hn", so further typing overwrites the suggestion.
                    Dim iStart As Integer = Cell.SelStart
                    Cell.Value = gSpeakerInfo.Speaker.ShortName
                    Cell.SelStart = iStart
                    Cell.SelLength = Cell.Text.Length - iStart
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Speakers", "grd_CellChange")
        End Try
    End Sub

    Public Overloads Overrides Sub Populate(ByVal sFile As String, ByVal sName As String)
        Dim i As Integer
        Try
            msFile = sFile ' Used by Mediator so know how to save the thing later
            msName = sName ' Used by Mediator so know how to save the thing later
            Me.grd.Text = msName & "s"
            ' Rebuilds all 250 rows, numbered 1 to 250, for this file and name, reading each row's
            ' stored "Config" value.
            For i = 0 To 249
                mItems(i) = New FileCountedTextTripple(i + 1, msFile, msName, "Created", "Config")
                ' Any stored config that matches neither name falls back to the first, so the
                ' combo always shows a valid choice.
                If (mItems(i).Text3 <> Me.msConfigs(0)) AndAlso (mItems(i).Text3 <> Me.msConfigs(1)) Then mItems(i).Text3 = Me.msConfigs(0)
            Next i
            setPop()
            Me.Reset()
        Catch ex As Exception
            gLogger.WriteException(ex, "Speakers", "Populate")
        End Try
    End Sub

    Public Overloads Overrides Sub GridResize()
        Try
            If Me.grd Is Nothing Then Exit Sub
            With Me.grd
                .BeginUpdate()
                With .DisplayLayout.Bands(0)
                    ' Only the four-column band this code expects is resized. EndUpdate runs
                    ' before leaving so that the BeginUpdate call stays balanced.
                    If .Columns.Count <> 4 Then
                        Me.grd.EndUpdate()
                        Exit Sub
                    End If
                    If Me.mfUseSpeakerConfig Then
                        ' Text fills the width left after a 20-pixel margin, Count and, when
                        ' shown, Text3. For example, a width of 400 with Count 50 and Text3 75
                        ' gives Text 255. The width is left unchanged if nothing remains.
                        If Me.grd.Width > 20 + .Columns("Count").Width + .Columns("Text3").Width Then .Columns("Text").Width = Me.grd.Width - 20 - .Columns("Count").Width - .Columns("Text3").Width
                    Else
                        If Me.grd.Width > 20 + .Columns("Count").Width Then .Columns("Text").Width = Me.grd.Width - 20 - .Columns("Count").Width
                    End If
                End With
                .EndUpdate()
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "Speakers", "GridResize")
        End Try
    End Sub

    Protected Overrides Sub SetExtraLayoutInfo(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        Try
            With e.Layout.Bands(0)
                ' Shows the config column last, 75 wide, editing it through the combo bound to the
                ' two config names.
                If Me.mfUseSpeakerConfig Then
                    .Columns("Text3").Hidden = False
                    .Columns("Text3").Header.VisiblePosition = 3
                    .Columns("Text3").Width = 75
                    Me.cboConfig.DataSource = Me.msConfigs
                    Me.cboConfig.DataBind()
                    .Columns("Text3").EditorControl = cboConfig
                Else
                    .Columns("Text3").Hidden = True
                End If
                ' Text2 is always hidden; it is cleared in grd_CellChange when the name is emptied
                ' and passed to ShowSpeakerInfoForShortName.
                .Columns("Text2").Hidden = True
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "SpeakerUntrans", "SetExtraLayoutInfo")
        End Try

    End Sub

End Class
