Imports Infragistics.Win
Imports System.ComponentModel

Partial Public Class ClientMaintenance
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Status-bar wrapper that every handler uses for warnings and errors; it is built in the
  ''' constructor and never replaced.
  ''' </summary>
  Private mStatus As StatusWrapper

#Region " Windows Form Designer generated code "

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    ' Must come after InitializeComponent, because Status is only created there and would still be
    ' Nothing before it.
    mStatus = New StatusWrapper(Me.Status)

  End Sub

#End Region

  '*******************************************************************************************
  '*
  '* File:        ClientMaintenance.vb
  '*
  '* Description: This screen will allow the editing and deleting of client records.
  '*
  '*******************************************************************************************

  Private Sub grd_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grd.InitializeLayout
    ' The grid is set to a single-band view, so band 0 holds every client column; the column keys
    ' must match the member names of the objects in the bound client list.
    With e.Layout.Bands(0)
      With .Columns("ShortName").Header
        .VisiblePosition = 0
        .Caption = "Short Name"
      End With
      With .Columns("LegalName").Header
        .VisiblePosition = 1
        .Caption = "Legal Name"
      End With

      ' The visible positions 0 to 9 fix the left-to-right order of the shown columns, starting
      ' with Short Name and Legal Name.
      With .Columns("PhoneCell").Header
        .VisiblePosition = 2
        .Caption = "Cell Phone"
      End With

      With .Columns("PhoneHome").Header
        .VisiblePosition = 3
        .Caption = "Home Phone"
      End With

      With .Columns("PhoneWork").Header
        .VisiblePosition = 4
        .Caption = "Work Phone"
      End With

      With .Columns("AddressPhysical").Header
        .VisiblePosition = 5
        .Caption = "Physical Address"
      End With

      With .Columns("AddressPostOffice").Header
        .VisiblePosition = 6
        .Caption = "P.O. Box"
      End With

      With .Columns("City").Header
        .VisiblePosition = 7
        .Caption = "City Of Residence"
      End With

      With .Columns("Parish").Header
        .VisiblePosition = 8
        .Caption = "Parish Of Residence"
      End With

      With .Columns("State").Header
        .VisiblePosition = 9
        .Caption = "State Of Residence"
      End With
      ' These columns stay in the bound data and are only kept off the screen, so their values
      ' still belong to each client.
      .Columns("Dependants").Hidden = True
      .Columns("DateBirth").Hidden = True
      .Columns("SSN").Hidden = True
      .Columns("LegalNameSpouse").Hidden = True
      .Columns("DateMarriage").Hidden = True
      .Columns("DateBirthSpouse").Hidden = True
      .Columns("MarriagePlace").Hidden = True
      .Columns("SSNSpouse").Hidden = True
      .Columns("LegalNeeds").Hidden = True
      .Columns("LegalNeedsAdditional").Hidden = True
      .Columns("MaritalStatus").Hidden = True
      .Columns("Created").Hidden = True

      ' Alternating row colours come from the shared application appearance, so this grid matches
      ' the rest of the program.
      .Override.RowAppearance.BackColor = Main.gAppAppearance.ColorCourtroom1
      .Override.RowAlternateAppearance.BackColor = Main.gAppAppearance.ColorCourtroom2

    End With

  End Sub

  Private Sub ClientMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try

      ' The grid is bound straight to the shared client list, so cell edits change those same
      ' client objects.
      grd.DataSource = Main.gClients.Clients

    Catch ex As Exception
      Main.gLogger.WriteException(ex, "ClientMaintenance", "Load")
      mStatus.ErrorMsg("There was a problem loading this screen.")
    End Try
  End Sub

  Private Sub grd_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grd.AfterCellUpdate
    Try
      ' Any cell edit marks the shared list as changed; the Closing handler saves only when this
      ' flag is set.
      Main.gClients.Dirty = True
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "ClientMaintenance", "AfterCellUpdate")
      mStatus.ErrorMsg("There was a problem updating the data.")
    End Try
  End Sub

  Private Sub UltraToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager.ToolClick
    Try
      ' The status message is cleared first, so an old warning or error does not linger after a
      ' new toolbar action.
      mStatus.Reset()
      ' The keys match the tool keys set in the designer; a click on any other tool does nothing.
      Select Case e.Tool.Key
        Case "Open"
          Open()
        Case "Delete"
          Delete()
        Case "New"
          NewClientInfo()
      End Select
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "ClientMaintenance", "ToolClick")
      mStatus.ErrorMsg("There was a problem performing that request.")
    End Try
  End Sub

  Private Sub Open()
    Try
      If grd.Rows.Count > 0 AndAlso Not grd.ActiveRow Is Nothing Then
        ' The active row's bound object is used directly, so the client screen gets its short name
        ' and created value.
        With CType(grd.ActiveRow.ListObject, Client)
          Main.ShowClientForShortName(.ShortName, .Created, Me)
        End With
        ' Redraws the grid so changes made to the bound client in the other screen are shown.
        grd.Refresh()
      Else
        mStatus.WarningMsg("There is no client selected.")
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "ClientMaintenance", "Open")
      mStatus.ErrorMsg("There was a problem opening that client.")
    End Try
  End Sub

  Private Sub Delete()
    Try
      If grd.Rows.Count > 0 AndAlso Not grd.ActiveRow Is Nothing Then
        ' MatchComplete is set before Find is given the row's short name and an empty second
        ' value; RemoveSelected runs only when Find returns True.
        Main.gClients.MatchComplete = True
        If Main.gClients.Find(CStr(Me.grd.ActiveRow.Cells("ShortName").Value), "") Then
          Main.gClients.RemoveSelected()
          Main.gClients.Dirty = True
          ' Binding the list again makes the grid drop the removed client's row.
          grd.DataSource = Main.gClients.Clients
        End If

      Else
        mStatus.WarningMsg("There is no client selected.")
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "ClientMaintenance", "Delete")
      mStatus.ErrorMsg("There was a problem deleting that client.")
    End Try
  End Sub

  Private Sub NewClientInfo()
    Try

      ' Display edit client screen for any client info
      Main.ShowClientForShortName("", "", Me)
      ' Binding again lets a client added in that screen show up in the grid.
      grd.DataSource = Main.gClients.Clients

    Catch ex As Exception
      ' Errors here are only logged, with no status message.
      Main.gLogger.WriteException(ex, "SpeakInformtenance", "NewClientInfo")
    End Try
  End Sub

  Private Sub ClientMaintenance_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' The wait cursor is always put back afterwards, because any save error is caught before the
    ' reset.
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    Try
      If Main.gClients.Dirty = True Then
        ' The list is sorted only when it has changed, right before saving. A failure is logged
        ' and the form still closes, since the cancel flag is never set.
        Main.gClients.Sort()
        Main.gClients.Save()
      End If
    Catch ex As Exception
      Main.gLogger.WriteException(ex, "ClientMaintenance", "Closing")
    End Try
    Me.Cursor = System.Windows.Forms.Cursors.Default
  End Sub

End Class
