''' <summary>
''' Settings dialog that loads its controls from a Style object in the constructor and writes them
''' back in Apply. The sender or receiver mode is chosen once at construction and decides which
''' Style properties are read and written. The connection method and viewer handlers turn control
''' groups on and off. PresetChange copies fixed or custom serial values into the serial controls.
''' RealtimeSettingsChanged is raised after a successful Apply.
''' </summary>
Public Class RealtimeSettings

    ''' <summary>
    ''' Holds up to five custom presets. Their non-empty names are added after the built-in preset
    ''' names, and their fields are copied into the controls by PresetChange. Button1_Click reads
    ''' this same instance again after the custom preset dialog closes.
    ''' </summary>
    Private mComOptions As New ComOptions
    ''' <summary>
    ''' The order matters because Button1_Click tests SelectedRow.Index 0 and 2, which in this list
    ''' are "Serial" and "Serial And Internet". In the receiver list, index 0 is "Serial" and there
    ''' is no index 2.
    ''' </summary>
    Private mConnectionMethodsSender As String() = {"Serial", "Internet", "Serial And Internet", "File"}
    Private mConnectionMethodsReceiver As String() = {"Serial", "Internet"}
    ''' <summary>
    ''' These strings are compared literally elsewhere. "Caption Encoder" turns on the encoder
    ''' controls in cboViewer_ValueChanged and gates the encoder values written in Apply.
    ''' </summary>
    Private mViewers As String() = {"CaseView", "LiveNote", "WinView", "SpeechCAT", "RingTail", "Caption Encoder", "Captioning Feed", "YouTube Feed", "Other"}

    ''' <summary>
    ''' The first entry is an empty string. The constructor selects presetList.First, so the dialog
    ''' opens on a name that PresetChange ignores and no serial values are overwritten.
    ''' </summary>
    Private presetSettings As String() = {"", "icap", "Link", "Evertz", "Ultech", "Smart Encoder"}


    ''' <summary>
    ''' These are strings so they can be assigned straight to combo Text and Value. Apply converts
    ''' the sender line speed with SafeCInt but gives the receiver property the text as it is.
    ''' </summary>
    Private mLineSpeeds As String() = {"110", "300", "600", "1200", "2400", "9600", "14400", "19200", "28800", "38400"}
    Private mParitys As String() = {"Even", "Mark", "None", "Odd", "Space"}
    Private mDataBits As String() = {"4", "5", "6", "7", "8"}
    Private mStopBits As String() = {"1", "1.5", "2"}
    Private mDataService As String() = {"C1", "C2"}

    ''' <summary>
    ''' Pairs a number with display text. cboHandshaking shows Text and uses Count as its Value, so
    ''' Style stores 0 to 3. handshakedecode maps the same texts to the same numbers.
    ''' </summary>
    Private mHandshakings As MemoryCountedText() = {New MemoryCountedText(0, "None"), New MemoryCountedText(1, "Xon / Xoff"), _
                                                    New MemoryCountedText(2, "RTS / CTS"), New MemoryCountedText(3, "Both")}

    ''' <summary>
    ''' Set once in the constructor. Nearly every handler reads it to pick the Sender or Receiver
    ''' properties and to decide which fields the user may edit.
    ''' </summary>
    Private mfSender As Boolean
    ''' <summary>
    ''' Skips the serial resets in cboViewer_ValueChanged the first time that handler runs, which
    ''' happens while the constructor fills the viewer combo. Without this flag, opening the dialog
    ''' would overwrite the stored line speed, parity, data bits, stop bits and handshaking with
    ''' defaults.
    ''' </summary>
    Private mfViewerFirstChange As Boolean = True
    ''' <summary>
    ''' Built from the file path given to the constructor. Every initial control value comes from
    ''' here, and Apply writes every change back here.
    ''' </summary>
    Private mStyle As Style

    ''' <summary>
    ''' Raised only after Apply has written all values without an exception.
    ''' </summary>
    Public Event RealtimeSettingsChanged()

    ''' <summary>
    ''' fSender picks sender or receiver mode, and sFile is handed to Style. If any step throws, the
    ''' exception is logged and the remaining loads are skipped, so later controls keep their
    ''' designer defaults.
    ''' </summary>
    Public Sub New(ByVal fSender As Boolean, ByVal sFile As String)

        InitializeComponent()

        Try

            ' Load the form
            '   Form setup
            mStyle = New Style(sFile)
            ' Set before any combo is filled, because value-changed handlers that fire during
            ' loading read mfSender.
            mfSender = fSender
            If mfSender Then
                Me.Text = Me.Text & " (Sender)"
            Else
                Me.Text = Me.Text & " (Receiver)"
            End If


            If mfSender Then
                cboConnectionMethod.DataSource = mConnectionMethodsSender
            Else
                cboConnectionMethod.DataSource = mConnectionMethodsReceiver
            End If
            If mfSender Then
                cboConnectionMethod.Text = mStyle.ConnectionMethodSender
            Else
                cboConnectionMethod.Text = mStyle.ConnectionMethodReceiver
            End If


            ' Viewer
            cboViewer.DataSource = mViewers
            cboViewer.Text = mStyle.Viewer

            ' Connection
            cboCommPort.DataSource = ComPortOld.CommPorts

            If mfSender Then
                ' The stored port is a number, turned into text as "COM " plus the number, so 3
                ' gives "COM 3". That text must match an entry in ComPortOld.CommPorts for it to
                ' be selected. Apply stores SelectedRow.Index + 1, so the two directions agree
                ' only when the entry at index n - 1 is "COM n".
                cboCommPort.Text = "COM " & (mStyle.CommPortSender).ToString
            Else
                cboCommPort.Text = "COM " & (mStyle.CommPortReceiver).ToString
            End If


            cboLineSpeed.DataSource = mLineSpeeds
            If mfSender Then
                cboLineSpeed.Text = mStyle.LineSpeedSender
            Else
                cboLineSpeed.Text = mStyle.LineSpeedReceiver
            End If

            cboParity.DataSource = mParitys
            If mfSender Then
                cboParity.Text = mStyle.ParitySender
            Else
                cboParity.Text = mStyle.ParityReceiver
            End If

            cboDataBit.DataSource = mDataBits
            If mfSender Then
                cboDataBit.Text = mStyle.DataBitSender
            Else
                cboDataBit.Text = mStyle.DataBitReceiver
            End If

            cboStopBit.DataSource = mStopBits
            If mfSender Then
                cboStopBit.Text = mStyle.StopBitSender
            Else
                cboStopBit.Text = mStyle.StopBitReceiver
            End If

            ' Value is set instead of Text because ValueMember is Count. A stored 2 selects "RTS /
            ' CTS".
            With cboHandshaking
                .DataSource = mHandshakings
                .DisplayMember = "Text"
                .ValueMember = "Count"
                If mfSender Then
                    .Value = mStyle.HandShakingSender
                Else
                    .Value = mStyle.HandShakingReceiver
                End If
            End With

            ' Combine preset name arrays

            Dim presetList As New List(Of String)
            ' Built-in names come first, then the non-empty custom names in slot order. For
            ' example, slots "A", "" and "B" give the six built-ins followed by A and B.
            presetList.AddRange(presetSettings)

            With mComOptions

                If .SettingName1 <> "" Then presetList.Add(.SettingName1)
                If .SettingName2 <> "" Then presetList.Add(.SettingName2)
                If .SettingName3 <> "" Then presetList.Add(.SettingName3)
                If .SettingName4 <> "" Then presetList.Add(.SettingName4)
                If .SettingName5 <> "" Then presetList.Add(.SettingName5)

            End With

            With PresetDropDownList
                .DataSource = presetList
                .Text = presetList.First
                .DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
            End With



            ' Caption Encoder
            cboDataService.DataSource = mDataService
            cboDataService.Text = mStyle.DataService
            ' NumericUpDown throws if the value falls outside its range (2 to 4 for rollup rows, 1
            ' to 15 for display row). The catch then skips loading the user name, password, file
            ' and phone number.
            udRollupRows.Value = mStyle.RollupRows
            udDisplayRow.Value = mStyle.DisplayRow
            txtCharactersPerLine.Text = (mStyle.CharactersPerLine).ToString


            txtUserName.Text = mStyle.UserName
            txtPassword.Text = mStyle.Password
            ' Changing Checked runs EnableDisablePassword. The Load handler calls it too, so the
            ' credential fields are set correctly even when Checked does not change.
            chkUserPass.Checked = mStyle.RealtimeHasUserPass


            txtFile.Text = mStyle.RealtimeFile
            txtPhoneNumber.Text = mStyle.PhoneNumber

        Catch e As Exception
            gLogger.WriteException(e, "RealtimeSettings", "New")
        End Try

    End Sub

    ''' <summary>
    ''' Derives three flags from the method text. "Serial And Internet" turns on both the network
    ''' and serial groups, "Internet" only the network group, "Serial" only the serial group, and
    ''' "File" only the file controls.
    ''' </summary>
    Private Sub cboConnectionMethod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboConnectionMethod.ValueChanged

        Try

            '   Port
            Dim fcheckport As Boolean = cboConnectionMethod.Text <> "Serial" AndAlso cboConnectionMethod.Text <> "File"
            Dim fCheckSerial As Boolean = cboConnectionMethod.Text <> "Internet" AndAlso cboConnectionMethod.Text <> "File"
            Dim fFileSelect As Boolean = cboConnectionMethod.Text = "File"

            txtFile.Enabled = fFileSelect
            lblFileName.Enabled = fFileSelect
            btnBrowseFile.Enabled = fFileSelect
            ubPing.Enabled = fcheckport
            btnPortPint.Enabled = fcheckport

            PresetDropDownList.Enabled = fCheckSerial
            lblInternetSettings.Enabled = fcheckport

            ' Runs before the block below that clears the address and port. For "File",
            ' SetSenderReceiver leaves both boxes untouched, and that later block is what empties
            ' and disables them.
            SetSenderReceiver()


            lblSerialSettings.Enabled = fCheckSerial
            cboCommPort.Enabled = fCheckSerial
            lblCommPort.Enabled = fCheckSerial
            cboLineSpeed.Enabled = fCheckSerial
            lblLineSpeed.Enabled = fCheckSerial
            cboDataBit.Enabled = fCheckSerial
            lblDataBit.Enabled = fCheckSerial
            cboParity.Enabled = fCheckSerial
            lblParity.Enabled = fCheckSerial
            cboHandshaking.Enabled = fCheckSerial
            lblHandshaking.Enabled = fCheckSerial
            cboDataBit.Enabled = fCheckSerial
            lblDataBit.Enabled = fCheckSerial

            cboStopBit.Enabled = fCheckSerial
            lblStopBit.Enabled = fCheckSerial

            ' phone number
            ' make the phone number available only in serial connection method

            If cboConnectionMethod.Text = "Serial" AndAlso mfSender Then
                lblPhoneNumber.Enabled = True
                txtPhoneNumber.Enabled = True
            Else
                lblPhoneNumber.Enabled = False
                txtPhoneNumber.Enabled = False
            End If


            ' For "Serial" or "File" the address and port are emptied and disabled.
            ' SetSenderReceiver already did this for "Serial", so this block is what covers
            ' "File".
            If Not fcheckport Then
                With txtReceiversIPAddress
                    .Text = ""
                    .Enabled = False
                End With

                With txtIPPort
                    .Text = ""
                    .Enabled = False
                End With
            End If
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "cboConnectionMethod_ValueChanged")
        End Try

    End Sub

    ' shows different message depends on if it socket (but this message is for IP connection)
    ' takes away the textbox to enter ip address for iCap/Loc link (Receiver)
    Private Sub SetSenderReceiver()
        ' Only the first entry of ReceiversIPPort and ReceiversIPAddress is used, both here and in
        ' Apply.
        Try

            Dim returnLocalIP As String = Nothing


            ' For the network methods the port comes from the style. A sender edits the stored
            ' destination address. A receiver sees the address returned by LocalIpAddress, and the
            ' box is read-only.
            If cboConnectionMethod.Text <> "Serial" AndAlso cboConnectionMethod.Text <> "File" Then
                lblPort.Enabled = True
                With txtIPPort
                    .Enabled = True
                    .Text = mStyle.ReceiversIPPort(0)
                End With
                lblReceiversIPAddress.Enabled = True

                If mfSender Then
                    With txtReceiversIPAddress
                        .Text = mStyle.ReceiversIPAddress(0)
                        .Enabled = True
                    End With
                Else
                    ' for receiver get IP address
                    If Not LocalIpAddress(returnLocalIP) Then
                        ' When LocalIpAddress returns False, the box shows this fixed text
                        ' instead. Apply never saves the address in receiver mode, so this text is
                        ' never stored.
                        returnLocalIP = "COULD NOT DETERMINE!"
                    End If

                    With txtReceiversIPAddress
                        .Text = returnLocalIP
                        .Enabled = False
                    End With
                End If


            End If


            ' "File" matches neither branch here, so its boxes keep their current contents until
            ' the caller clears them.
            If cboConnectionMethod.Text = "Serial" Then
                With txtIPPort
                    .Enabled = False
                    .Text = ""
                End With
                With txtReceiversIPAddress
                    .Text = ""
                    .Enabled = False
                End With

            End If
        Catch c As Exception
            gLogger.WriteException(c, "RealtimeSettings", "SetSenderReceiver")
        End Try
    End Sub

    ''' <summary>
    ''' Shared layout for the single-column combos: no headers, and the first column is as wide as
    ''' the combo minus 5 pixels. cboHandshaking is also handled by the next handler, which hides
    ''' its Count column.
    ''' </summary>
    Private Sub cbo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) _
            Handles cboConnectionMethod.InitializeLayout, cboViewer.InitializeLayout, cboCommPort.InitializeLayout, _
                cboLineSpeed.InitializeLayout, cboParity.InitializeLayout, cboHandshaking.InitializeLayout, _
                cboDataBit.InitializeLayout, cboStopBit.InitializeLayout, cboDataService.InitializeLayout

        Try
            Dim cbo As Infragistics.Win.UltraWinGrid.UltraCombo = sender
            With e.Layout.Bands(0)
                .Columns(0).Width = cbo.Width - 5
                .ColHeadersVisible = False
            End With
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "cbo_InitializeLayout")
        End Try

    End Sub

    ''' <summary>
    ''' Hides the numeric Count column so only the handshaking text appears in the drop-down.
    ''' </summary>
    Private Sub cboHandshaking_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboHandshaking.InitializeLayout

        Try
            Dim cbo As Infragistics.Win.UltraWinGrid.UltraCombo = sender
            With e.Layout.Bands(0)
                .Columns("Count").Hidden = True
                .Columns(0).Width = cbo.Width - 5
                .ColHeadersVisible = False
            End With
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "cboHandshaking_InitializeLayout")
        End Try

    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub

    ''' <summary>
    ''' Apply returns False when it catches an exception, and then Close is skipped here.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Apply() Then
            Me.Close()
        End If
    End Sub
    '==================================================================================================================
    Private Function Apply() As Boolean
        ' Each write goes straight into mStyle. If a later step throws, the values already written
        ' stay in mStyle, Apply returns False, and no event is raised.
        Try
            ' Apply the changes
            With mStyle
                ' File
                If txtFile.Text.Length = 0 Then
                    ' An empty file box is saved as this fixed path.
                    .RealtimeFile = "C:\captioning.txt"
                Else
                    .RealtimeFile = txtFile.Text
                End If

                ' User name / password
                .UserName = txtUserName.Text
                .Password = txtPassword.Text
                .RealtimeHasUserPass = chkUserPass.Checked

                ' Viewer
                If Not mfSender Then
                    ' The viewer is saved only in receiver mode, so a sender's viewer choice is
                    ' not stored.
                    .Viewer = cboViewer.Text
                End If

                ' Connection
                '   Method
                If mfSender Then
                    .ConnectionMethodSender = cboConnectionMethod.Text
                Else
                    .ConnectionMethodReceiver = cboConnectionMethod.Text
                End If

                '   Port
                If cboConnectionMethod.Text <> "Serial" And cboConnectionMethod.Text <> "File" Then
                    .ReceiversIPPort(0) = txtIPPort.Text
                    If mfSender Then .ReceiversIPAddress(0) = txtReceiversIPAddress.Text
                End If

                ' Serial settings are saved for "Serial" and "Serial And Internet". If no comm
                ' port row is selected, SelectedRow is Nothing, the access throws, and the catch
                ' returns False.
                If cboConnectionMethod.Text <> "Internet" AndAlso cboConnectionMethod.Text <> "File" Then
                    If mfSender Then
                        .PhoneNumber = txtPhoneNumber.Text
                        ' The comm port is stored 1-based, so the first row in the list is saved
                        ' as 1.
                        .CommPortSender = cboCommPort.SelectedRow.Index + 1

                        .LineSpeedSender = SafeCInt(cboLineSpeed.Text, False)

                        .ParitySender = cboParity.Text
                        .DataBitSender = cboDataBit.Text
                        .StopBitSender = cboStopBit.Text

                        ' Value is the Count member, so 0 to 3 is stored, not the display text.
                        .HandShakingSender = cboHandshaking.Value
                    Else
                        .CommPortReceiver = cboCommPort.SelectedRow.Index + 1

                        .LineSpeedReceiver = cboLineSpeed.Text

                        .ParityReceiver = cboParity.Text
                        .DataBitReceiver = cboDataBit.Text
                        .StopBitReceiver = cboStopBit.Text

                        .HandShakingReceiver = cboHandshaking.Value
                    End If

                End If

                ' Encoder values are written only while the viewer is "Caption Encoder". Otherwise
                ' the stored encoder settings stay as they were.
                If cboViewer.Text = "Caption Encoder" Then
                    .CharactersPerLine = SafeCInt(txtCharactersPerLine.Text, False)
                    ' The NumericUpDown values are Decimal and are converted when assigned to
                    ' these properties.
                    .DisplayRow = udDisplayRow.Value
                    .RollupRows = udRollupRows.Value
                    .DataService = cboDataService.Text
                End If
            End With

            RaiseEvent RealtimeSettingsChanged()

            Apply = True
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "Apply")
            Return False

        End Try
    End Function
    '=================================================================================
    Private Sub cboViewer_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboViewer.ValueChanged
        ' Turns the encoder controls on only for "Caption Encoder". After the first run, changing
        ' the viewer resets the serial fields to fixed defaults and replaces any values a preset
        ' had filled in. The encoder gets 2400 baud and port 23, other viewers get 9600, and both
        ' get no parity, 8 data bits, 1 stop bit and no handshaking.
        Try
            '   Caption Encoder
            Dim fCaptionEncoder As Boolean = cboViewer.Text = "Caption Encoder"

            lblCaptionEncoderSettings.Enabled = fCaptionEncoder
            lblCharactersPerLine.Enabled = fCaptionEncoder
            txtCharactersPerLine.Enabled = fCaptionEncoder
            lblRollupRows.Enabled = fCaptionEncoder
            udRollupRows.Enabled = fCaptionEncoder
            lblDisplayRow.Enabled = fCaptionEncoder
            udDisplayRow.Enabled = fCaptionEncoder
            cboDataService.Enabled = fCaptionEncoder
            lblDataService.Enabled = fCaptionEncoder

            ' On the first run only the flag is cleared, so the values loaded from the style are
            ' kept.
            If Not mfViewerFirstChange Then
                If fCaptionEncoder Then
                    cboLineSpeed.Text = "2400"
                    cboParity.Text = "None"
                    cboDataBit.Text = "8"
                    cboStopBit.Text = "1"
                    ' Text is set here to the display name, unlike the constructor and Apply,
                    ' which use the numeric Value.
                    cboHandshaking.Text = "None"
                    txtIPPort.Text = "23"
                Else
                    cboLineSpeed.Text = "9600"
                    cboParity.Text = "None"
                    cboDataBit.Text = "8"
                    cboStopBit.Text = "1"
                    cboHandshaking.Text = "None"
                End If
            Else
                mfViewerFirstChange = False
            End If
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "ValueChanged")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub chkUserPass_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserPass.CheckedChanged
        EnableDisablePassword()
    End Sub

    Private Sub EnableDisablePassword()

        Try
            ' Credentials can be edited only by a sender with the box checked, and are always
            ' disabled in receiver mode. Apply still saves whatever the boxes contain.
            If mfSender AndAlso chkUserPass.Checked Then
                lblUserName.Enabled = True
                lblPassword.Enabled = True
                txtUserName.Enabled = True
                txtPassword.Enabled = True
            Else
                lblUserName.Enabled = False
                lblPassword.Enabled = False
                txtUserName.Enabled = False
                txtPassword.Enabled = False
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeSettings", "EnableDisablePassword")
        End Try

    End Sub

    ''' <summary>
    ''' Runs after the constructor has loaded the controls, so the IP label and credential fields
    ''' reflect the loaded state.
    ''' </summary>
    Private Sub RealtimeSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowMyIP()
        EnableDisablePassword()
    End Sub

    Private Sub btnBrowseFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseFile.Click
        Try
            Dim sFile As String = Nothing

            ' The box is updated only when BrowseForTextFile returns True. A cancelled browse
            ' leaves the previous path.
            If BrowseForTextFile(Me, "", "Feed Output File", sFile, False, False) Then
                txtFile.Text = sFile
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeSettings", "btnBrowseFile_Click")
        End Try

    End Sub

    Private Sub ShowMyIP()
        Try
            Dim returnLocalIP As String = Nothing
            ' The label shows NONE when LocalIpAddress returns False, and otherwise the address it
            ' returned.
            If Not LocalIpAddress(returnLocalIP) Then
                lblMyIPAddress.Text = "My IP Address: NONE"
            Else
                lblMyIPAddress.Text = "My IP Address: " & returnLocalIP
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "RealtimeSettings", "ShowMyIP")
        End Try


    End Sub


    Private Sub PingButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ubPing.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            Dim strResult As String = ""
            Dim strResultMessage As String = ""

            ' Sends one ping to the text in the address box with a 1000 ms timeout. True means a
            ' reply came back within that time.
            If My.Computer.Network.Ping(txtReceiversIPAddress.Text, 1000) Then
                strResult = "Ping Result: Success"
                strResultMessage = "You successfully pinged: " & txtReceiversIPAddress.Text & "." & Environment.NewLine & _
                "It should be possible to connect to a receiver at this IP Address"
            Else
                strResult = "Ping Result: Failure"
                strResultMessage = "You could not successfully ping: " & txtReceiversIPAddress.Text & "." & Environment.NewLine & _
                "It is not possible to connect to a receiver at this IP Address"
            End If

            Me.Cursor = Cursors.Default

            MessageBox.Show(strResultMessage, strResult, MessageBoxButtons.OKCancel)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            gLogger.WriteException(ex, "RealtimeSettings", "ShowMyIP")
            MessageBox.Show("You could not successfully ping: " & txtReceiversIPAddress.Text & ".", "Ping Result: Failure", MessageBoxButtons.OK)
        End Try


    End Sub

    ''' <summary>
    ''' Copies serial values for the chosen preset. Built-in presets set only line speed, parity,
    ''' data bits and stop bits. Custom presets also set comm port, handshaking and phone number. An
    ''' empty name changes nothing.
    ''' </summary>
    Private Sub PresetChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles PresetDropDownList.ValueChanged

        Try


            If PresetDropDownList.Value = "icap" Then
                ' This preset also fills the address and port, but only when the method is "Serial
                ' And Internet". The values match the ones the preset info message describes.
                If cboConnectionMethod.Value = "Serial And Internet" Then
                    txtReceiversIPAddress.Text = "127.0.0.1"
                    txtIPPort.Text = "9740"
                End If

                cboLineSpeed.Value = "1200"
                cboParity.Value = "Odd"
                cboDataBit.Value = "7"
                cboStopBit.Value = "1"


            ElseIf PresetDropDownList.Value = "Link" Then
                cboLineSpeed.Value = "1200"
                cboParity.Value = "None"
                cboDataBit.Value = "8"
                cboStopBit.Value = "1"
            ElseIf PresetDropDownList.Value = "Evertz" Then
                cboLineSpeed.Value = "1200"
                cboParity.Value = "None"
                cboDataBit.Value = "8"
                cboStopBit.Value = "1"
            ElseIf PresetDropDownList.Value = "Ultech" Then
                cboLineSpeed.Value = "1200"
                cboParity.Value = "None"
                cboDataBit.Value = "8"
                cboStopBit.Value = "1"

            ElseIf PresetDropDownList.Value = "Ultech-7" Then
                cboLineSpeed.Value = "1200"
                cboParity.Value = "None"
                cboDataBit.Value = "7"
                cboStopBit.Value = "1"
            ElseIf PresetDropDownList.Value = "Smart Encoder" Then
                cboLineSpeed.Value = "1200"
                cboParity.Value = "Odd"
                cboDataBit.Value = "7"
                cboStopBit.Value = "1"

            ElseIf Not PresetDropDownList.Value = "" Then
                Dim co As ComOptions = mComOptions

                If co.SettingName1 = PresetDropDownList.SelectedRow.Cells(0).Text Then

                    cboLineSpeed.Value = co.LineSpeed1
                    cboParity.Value = co.Parity1
                    cboDataBit.Value = co.DataBit1
                    cboStopBit.Value = co.StopBit1
                    cboCommPort.Value = co.CommPort1
                    ' The custom preset stores handshaking as text, and it is converted to the
                    ' numeric Value here. For example, "Xon / Xoff" becomes 1.
                    cboHandshaking.Value = handshakedecode(co.Handshaking1)
                    txtPhoneNumber.Text = co.PhoneNum1

                ElseIf co.SettingName2 = PresetDropDownList.SelectedRow.Cells(0).Text Then

                    cboLineSpeed.Value = co.LineSpeed2
                    cboParity.Value = co.Parity2
                    cboDataBit.Value = co.DataBit2
                    cboStopBit.Value = co.StopBit2
                    cboCommPort.Value = co.CommPort2
                    cboHandshaking.Value = handshakedecode(co.Handshaking2)
                    txtPhoneNumber.Text = co.PhoneNum2

                ElseIf co.SettingName3 = PresetDropDownList.SelectedRow.Cells(0).Text Then

                    cboLineSpeed.Value = co.LineSpeed3
                    cboParity.Value = co.Parity3
                    cboDataBit.Value = co.DataBit3
                    cboStopBit.Value = co.StopBit3
                    cboCommPort.Value = co.CommPort3
                    cboHandshaking.Value = handshakedecode(co.Handshaking3)
                    txtPhoneNumber.Text = co.PhoneNum3

                ElseIf co.SettingName4 = PresetDropDownList.SelectedRow.Cells(0).Text Then

                    cboLineSpeed.Value = co.LineSpeed4
                    cboParity.Value = co.Parity4
                    cboDataBit.Value = co.DataBit4
                    cboStopBit.Value = co.StopBit4
                    cboCommPort.Value = co.CommPort4
                    cboHandshaking.Value = handshakedecode(co.Handshaking4)
                    txtPhoneNumber.Text = co.PhoneNum4

                ElseIf co.SettingName5 = PresetDropDownList.SelectedRow.Cells(0).Text Then

                    cboLineSpeed.Value = co.LineSpeed5
                    cboParity.Value = co.Parity5
                    cboDataBit.Value = co.DataBit5
                    cboStopBit.Value = co.StopBit5
                    cboCommPort.Value = co.CommPort5
                    cboHandshaking.Value = handshakedecode(co.Handshaking5)
                    txtPhoneNumber.Text = co.PhoneNum5
                End If

            End If
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "PresetChange")

        End Try

    End Sub

    ''' <summary>
    ''' Maps handshaking text to the same 0 to 3 numbers used by mHandshakings. For example, "RTS /
    ''' CTS" gives 2, and unknown or empty text gives 0.
    ''' </summary>
    Private Function handshakedecode(ByVal HandshakeName As String) As Integer
        Try
            Select Case HandshakeName
                Case "None"
                    handshakedecode = 0
                Case "Xon / Xoff"
                    handshakedecode = 1
                Case "RTS / CTS"
                    handshakedecode = 2
                Case "Both"
                    handshakedecode = 3
                Case Else
                    handshakedecode = 0
            End Select
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "handshakedecode")
            handshakedecode = 0
        End Try

    End Function


    Private Sub UltraCombo1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles PresetDropDownList.InitializeLayout

    End Sub

    Private Sub UltraLabel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraLabel2.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Opens the custom preset editor modally. The preset list is rebuilt only after the editor
        ' closes.
        Using comform As New CustomComSettings
            comform.ShowDialog()

            ' The list is refreshed only for methods at index 0 or 2, which means "Serial" or
            ' "Serial And Internet" for a sender and "Serial" for a receiver.
            If cboConnectionMethod.SelectedRow.Index = 0 OrElse cboConnectionMethod.SelectedRow.Index = 2 Then
                Dim presetList As New List(Of String)
                presetList.AddRange(presetSettings)

                With mComOptions

                    If .SettingName1 <> "" Then presetList.Add(.SettingName1)
                    If .SettingName2 <> "" Then presetList.Add(.SettingName2)
                    If .SettingName3 <> "" Then presetList.Add(.SettingName3)
                    If .SettingName4 <> "" Then presetList.Add(.SettingName4)
                    If .SettingName5 <> "" Then presetList.Add(.SettingName5)

                End With


                ' The current value and row text are saved first, because replacing DataSource
                ' below resets the selection.
                Dim currentValue = PresetDropDownList.Value
                Dim currentRowText As String
                If PresetDropDownList.SelectedRow Is Nothing Then
                    currentRowText = Nothing
                Else
                    currentRowText = PresetDropDownList.SelectedRow.Cells(0).Text
                End If

                PresetDropDownList.DataSource = presetList

                ' The old selection is restored only if its name is still in the rebuilt list. A
                ' renamed or removed custom preset is not selected again.
                If Not currentRowText Is Nothing Then
                    If presetList.Contains(currentRowText) Then
                        PresetDropDownList.Value = currentValue
                    End If
                End If


            End If

        End Using
    End Sub

    Private Sub btnPortPint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPortPint.Click
        Try


            ' CInt throws on non-numeric port text. The catch then logs the exception and no
            ' message is shown. A True result from checkport is reported as a successful
            ' connection.
            If checkport(txtReceiversIPAddress.Text, CInt(txtIPPort.Text)) Then
                Call MsgBox("The connection to domain: " & txtReceiversIPAddress.Text & " at port: " & txtIPPort.Text & " was successful")
            Else

                Call MsgBox("The connection to domain: " & txtReceiversIPAddress.Text & " at port: " & txtIPPort.Text & " was not successful")
            End If
        Catch a As Exception
            gLogger.WriteException(a, "RealtimeSettings", "btnPortPint_Click")
        End Try

    End Sub


    Private Sub btnPresetInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPresetInfo.Click

        ' A message is shown only for this built-in preset. Any other selection does nothing.
        If PresetDropDownList.Value = "icap" Then
            MsgBox("If your iCap is version 2.14.0 or later, verify the following with your connection settings." + _
            vbCrLf + "1.) If using TCP/Telnet Socket, The captioning software sends data to iCap through a TCP/IP port on the local machine. In your captioning software, set the connect address to " + Chr(34) + "127.0.0.1" + Chr(34) + " or " + Chr(34) + "localhost" + Chr(34) + ", and set the port to " + Chr(34) + "9740" + Chr(34) + "." + _
            vbCrLf + vbCrLf + "2.) If using Software Serial Port, The captioning software sends data to iCap through a " + Chr(34) + "virtual" + Chr(34) + " serial port. This looks to your captioning software like an external COM port. You can use any COM port number as the virtual port so long as the port does NOT correspond to an actual physical COM port on your computer, and so long as iCap and the captioning software package both are set to use the same port. Settings like baud rate, parity, and start and stop bits can be ignored." + _
            vbCrLf + vbCrLf + "3.) This means you will use an actual external serial port and a null-modem cable to send the data from your captioning software to iCap. Use this option if you will be using iCap and your captioning software package on two different computers. You must set the iCap COM port to the name of the serial port you will be connecting the cable to, and iCap and the captioning software must be given the same settings for baud rate, parity, and start and stop bits.")
        End If
    End Sub

End Class
