Option Explicit On
Option Strict On

''' <summary>
''' Each preset lives in one of five fixed slots on mCommOps, exposed as numbered properties
''' (SettingName1 to SettingName5, CommPort1 to CommPort5 and so on), and every handler picks the
''' slot from cboPresetNums.SelectedIndex, so index 0 to 4 always means slot 1 to 5.
''' </summary>
Public Class CustomComSettings
    ''' <summary>
    ''' The one ComOptions instance this form reads on Shown and on a preset change, and writes on
    ''' Save; the form only ever touches its numbered properties.
    ''' </summary>
    Private mCommOps As ComOptions
    ''' <summary>
    ''' Stays False until the form is shown, so cboPresetNums_SelectedIndexChanged ignores any index
    ''' change raised while the lists are bound in the constructor and before CustomComSettings_Shown has filled the
    ''' fields.
    ''' </summary>
    Private isLoaded As Boolean = False
    ''' <summary>
    ''' ComOptions is created before the lists are bound, so it already exists by the time any
    ''' handler that reads it can run.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mCommOps = New ComOptions()

        ' The port names include a space, as in "COM 3"; Save stores this exact text, and loading
        ' selects an item by matching it, so the stored value and this list have to use the same
        ' spelling.
        Me.cboCommPort.DataSource = New List(Of String)(New String() {"COM 1", "COM 2", "COM 3", "COM 4", "COM 5", "COM 6", _
                                                                      "COM 7", "COM 8", "COM 9", "COM 10", "COM 11", "COM 12", _
                                                                      "COM 13", "COM 14", "COM 15", "COM 16", "COM 17", "COM 18", _
                                                                      "COM 19", "COM 20", "COM 21", "COM 22", "COM 23", "COM 24", _
                                                                      "COM 25", "COM 26", "COM 27", "COM 28", "COM 29", "COM 30", _
                                                                      "COM 31", "COM 32"})

        ' Line speeds are kept as strings, not numbers, because Save stores CStr(SelectedItem) and
        ' loading compares against these same strings.
        Me.cboLineSpeed.DataSource = New List(Of String)(New String() {"110", "300", "600", "1200", "2400", "9600", "14400", "19200", _
                                                                       "28800", "38400"})

        ' Index 0 here is "Even", which is what a cleared or new preset gets, since the reset code
        ' always picks index 0 of each list.
        Me.cboParity.DataSource = New List(Of String)(New String() {"Even", "Mark", "None", "Odd", "Space"})

        Me.cboDatabit.DataSource = New List(Of String)(New String() {"4", "5", "6", "7", "8"})

        Me.cboStopbit.DataSource = New List(Of String)(New String() {"1", "1.5", "2"})

        Me.cboHandshaking.DataSource = New List(Of String)(New String() {"None", "Xon / Xoff", "RTS / CTS", "Both"})

        ' The list position matches the slot number: index 0 is "1" and index 4 is "5", and Save's
        ' message reads SelectedValue, so index 2 shows as "Preset 3".
        Me.cboPresetNums.DataSource = New List(Of String)(New String() {"1", "2", "3", "4", "5"})

    End Sub

    ''' <summary>
    ''' Runs once when the form is shown, and sets isLoaded first so that later preset changes load
    ''' fields. It looks only at slot 1, because the preset list is still on its first item at this
    ''' point.
    ''' </summary>
    Private Sub CustomComSettings_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        isLoaded = True
        ' In VB a Nothing string equals "", so a slot that was never set also counts as empty. The
        ' fields then default to index 0 of each list: COM 1, 110, Even, 4, 1 and None.
        If mCommOps.SettingName1 = "" Then
            Me.cboCommPort.SelectedIndex = 0
            Me.cboLineSpeed.SelectedIndex = 0
            Me.cboParity.SelectedIndex = 0
            Me.cboDatabit.SelectedIndex = 0
            Me.cboStopbit.SelectedIndex = 0
            Me.cboHandshaking.SelectedIndex = 0
        Else
            With mCommOps
                Me.txtPresetName.Text = .SettingName1
                Me.cboCommPort.SelectedItem = .CommPort1
                Me.cboLineSpeed.SelectedItem = .LineSpeed1
                Me.cboParity.SelectedItem = .Parity1
                Me.cboDatabit.SelectedItem = .DataBit1
                Me.cboStopbit.SelectedItem = .StopBit1
                Me.cboHandshaking.SelectedItem = .Handshaking1
                Me.txtPhoneNumber.Text = .PhoneNum1
            End With
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: a blank name is rejected first, then nameCheck looks for a
    ''' clash with the other slots, and only then is the selected slot overwritten with every field.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Try
            ' This has to come before nameCheck, because blank names in empty slots would
            ' otherwise look like clashes, or be saved into a slot and make it look unused.
            If Me.txtPresetName.Text <> "" Then
                If nameCheck() Then
                    ' Each branch copies the current selections as strings into one slot; if no
                    ' preset is selected (index -1), nothing is written, yet the success message
                    ' below still runs.
                    If Me.cboPresetNums.SelectedIndex = 0 Then
                        With mCommOps
                            .SettingName1 = Me.txtPresetName.Text
                            .CommPort1 = CStr(Me.cboCommPort.SelectedItem)
                            .LineSpeed1 = CStr(Me.cboLineSpeed.SelectedItem)
                            .Parity1 = CStr(Me.cboParity.SelectedItem)
                            .DataBit1 = CStr(Me.cboDatabit.SelectedItem)
                            .StopBit1 = CStr(Me.cboStopbit.SelectedItem)
                            .Handshaking1 = CStr(Me.cboHandshaking.SelectedItem)
                            .PhoneNum1 = Me.txtPhoneNumber.Text
                        End With

                    ElseIf Me.cboPresetNums.SelectedIndex = 1 Then
                        With mCommOps
                            .SettingName2 = Me.txtPresetName.Text
                            .CommPort2 = CStr(Me.cboCommPort.SelectedItem)
                            .LineSpeed2 = CStr(Me.cboLineSpeed.SelectedItem)
                            .Parity2 = CStr(Me.cboParity.SelectedItem)
                            .DataBit2 = CStr(Me.cboDatabit.SelectedItem)
                            .StopBit2 = CStr(Me.cboStopbit.SelectedItem)
                            .Handshaking2 = CStr(Me.cboHandshaking.SelectedItem)
                            .PhoneNum2 = Me.txtPhoneNumber.Text
                        End With

                    ElseIf Me.cboPresetNums.SelectedIndex = 2 Then
                        With mCommOps
                            .SettingName3 = Me.txtPresetName.Text
                            .CommPort3 = CStr(Me.cboCommPort.SelectedItem)
                            .LineSpeed3 = CStr(Me.cboLineSpeed.SelectedItem)
                            .Parity3 = CStr(Me.cboParity.SelectedItem)
                            .DataBit3 = CStr(Me.cboDatabit.SelectedItem)
                            .StopBit3 = CStr(Me.cboStopbit.SelectedItem)
                            .Handshaking3 = CStr(Me.cboHandshaking.SelectedItem)
                            .PhoneNum3 = Me.txtPhoneNumber.Text
                        End With

                    ElseIf Me.cboPresetNums.SelectedIndex = 3 Then
                        With mCommOps
                            .SettingName4 = Me.txtPresetName.Text
                            .CommPort4 = CStr(Me.cboCommPort.SelectedItem)
                            .LineSpeed4 = CStr(Me.cboLineSpeed.SelectedItem)
                            .Parity4 = CStr(Me.cboParity.SelectedItem)
                            .DataBit4 = CStr(Me.cboDatabit.SelectedItem)
                            .StopBit4 = CStr(Me.cboStopbit.SelectedItem)
                            .Handshaking4 = CStr(Me.cboHandshaking.SelectedItem)
                            .PhoneNum4 = Me.txtPhoneNumber.Text
                        End With

                    ElseIf Me.cboPresetNums.SelectedIndex = 4 Then
                        With mCommOps
                            .SettingName5 = Me.txtPresetName.Text
                            .CommPort5 = CStr(Me.cboCommPort.SelectedItem)
                            .LineSpeed5 = CStr(Me.cboLineSpeed.SelectedItem)
                            .Parity5 = CStr(Me.cboParity.SelectedItem)
                            .DataBit5 = CStr(Me.cboDatabit.SelectedItem)
                            .StopBit5 = CStr(Me.cboStopbit.SelectedItem)
                            .Handshaking5 = CStr(Me.cboHandshaking.SelectedItem)
                            .PhoneNum5 = Me.txtPhoneNumber.Text
                        End With

                    End If
                    ' SelectedValue returns the bound string item, so for index 3 the message
                    ' reads "Name saved as Preset 4".
                    MsgBox(Me.txtPresetName.Text & " saved as Preset " & Me.cboPresetNums.SelectedValue.ToString)
                Else
                    ' Shown both for a real duplicate and when nameCheck caught an exception,
                    ' because both return False.
                    MsgBox(Me.txtPresetName.Text & " is already defined.")
                End If
            Else
                MsgBox("Setting name cannot be blank.")
            End If
        Catch ex As Exception
            ' Any exception is logged and swallowed, and the user sees no message for it.
            gLogger.WriteException(ex, "CustomComSettings", "SaveButton_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the typed name differs from the names stored in the other four slots. The
    ''' selected slot is left out, so saving a preset again under its own name passes. For example,
    ''' if slot 2 is "Office" and preset 4 is selected, typing "Office" returns False.
    ''' </summary>
    Private Function nameCheck() As Boolean
        Try
            If Me.cboPresetNums.SelectedIndex = 0 Then
                ' The Then branch is empty on purpose, so a name with no clash falls through to
                ' the final Return True; only the Else branch rejects it. The next three branches
                ' work the same way.
                If Me.txtPresetName.Text <> mCommOps.SettingName2 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName3 AndAlso _
                    Me.txtPresetName.Text <> mCommOps.SettingName4 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName5 Then
                Else : Return False
                End If
            ElseIf Me.cboPresetNums.SelectedIndex = 1 Then
                If Me.txtPresetName.Text <> mCommOps.SettingName1 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName3 AndAlso _
                    Me.txtPresetName.Text <> mCommOps.SettingName4 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName5 Then
                Else : Return False
                End If
            ElseIf Me.cboPresetNums.SelectedIndex = 2 Then
                If Me.txtPresetName.Text <> mCommOps.SettingName1 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName2 AndAlso _
                    Me.txtPresetName.Text <> mCommOps.SettingName4 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName5 Then
                Else : Return False
                End If
            ElseIf Me.cboPresetNums.SelectedIndex = 3 Then
                If Me.txtPresetName.Text <> mCommOps.SettingName1 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName2 AndAlso _
                    Me.txtPresetName.Text <> mCommOps.SettingName3 AndAlso Me.txtPresetName.Text <> mCommOps.SettingName5 Then
                Else : Return False
                End If
            ElseIf Me.cboPresetNums.SelectedIndex = 4 Then
                ' This branch writes the same test the other way round: it returns False when the
                ' name equals any of slots 1 to 4, which is equivalent to the negated AndAlso
                ' chains above.
                If Me.txtPresetName.Text = mCommOps.SettingName1 OrElse Me.txtPresetName.Text = mCommOps.SettingName2 OrElse _
                    Me.txtPresetName.Text = mCommOps.SettingName3 OrElse Me.txtPresetName.Text = mCommOps.SettingName4 Then
                    Return False
                End If
            End If
            ' Also reached when no preset is selected, so the name is then accepted without any
            ' comparison.
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomComSettings", "nameCheck")
            ' On an exception the name is treated as a duplicate, which blocks the save.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets only the controls; the stored slot keeps its values. Because Save rejects a blank
    ''' name, clearing and then saving cannot empty a slot.
    ''' </summary>
    Private Sub ClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearButton.Click
        Try
            Me.txtPhoneNumber.Text = ""
            Me.txtPresetName.Text = ""
            Me.cboCommPort.SelectedIndex = 0
            Me.cboLineSpeed.SelectedIndex = 0
            Me.cboParity.SelectedIndex = 0
            Me.cboDatabit.SelectedIndex = 0
            Me.cboStopbit.SelectedIndex = 0
            Me.cboHandshaking.SelectedIndex = 0
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomComSettings", "ClearButton_Click")
        End Try

    End Sub

    ''' <summary>
    ''' Switching presets replaces whatever is on screen, unsaved edits included, with the stored
    ''' slot, or with defaults if that slot has no name.
    ''' </summary>
    Private Sub cboPresetNums_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPresetNums.SelectedIndexChanged
        Try
            ' Without this guard, changes raised during construction would write into the fields
            ' before CustomComSettings_Shown sets them.
            If Not isLoaded Then Exit Sub
            If Me.cboPresetNums.SelectedIndex = 0 Then
                With mCommOps
                    ' Whether a slot is in use depends only on its name; the other stored fields
                    ' of an unnamed slot are ignored.
                    If .SettingName1 <> "" Then
                        Me.txtPresetName.Text = .SettingName1
                        ' The item is selected by matching text, so a stored value must be one of
                        ' the strings bound in the constructor to be shown.
                        Me.cboCommPort.SelectedItem = .CommPort1
                        Me.cboLineSpeed.SelectedItem = .LineSpeed1
                        Me.cboParity.SelectedItem = .Parity1
                        Me.cboDatabit.SelectedItem = .DataBit1
                        Me.cboStopbit.SelectedItem = .StopBit1
                        Me.cboHandshaking.SelectedItem = .Handshaking1
                        Me.txtPhoneNumber.Text = .PhoneNum1
                    Else
                        fieldClear()
                    End If
                End With
            ElseIf Me.cboPresetNums.SelectedIndex = 1 Then
                With mCommOps
                    If .SettingName2 <> "" Then
                        Me.txtPresetName.Text = .SettingName2
                        Me.cboCommPort.SelectedItem = .CommPort2
                        Me.cboLineSpeed.SelectedItem = .LineSpeed2
                        Me.cboParity.SelectedItem = .Parity2
                        Me.cboDatabit.SelectedItem = .DataBit2
                        Me.cboStopbit.SelectedItem = .StopBit2
                        Me.cboHandshaking.SelectedItem = .Handshaking2
                        Me.txtPhoneNumber.Text = .PhoneNum2
                    Else
                        fieldClear()
                    End If
                End With
            ElseIf Me.cboPresetNums.SelectedIndex = 2 Then
                With mCommOps
                    If .SettingName3 <> "" Then
                        Me.txtPresetName.Text = .SettingName3
                        Me.cboCommPort.SelectedItem = .CommPort3
                        Me.cboLineSpeed.SelectedItem = .LineSpeed3
                        Me.cboParity.SelectedItem = .Parity3
                        Me.cboDatabit.SelectedItem = .DataBit3
                        Me.cboStopbit.SelectedItem = .StopBit3
                        Me.cboHandshaking.SelectedItem = .Handshaking3
                        Me.txtPhoneNumber.Text = .PhoneNum3
                    Else
                        fieldClear()
                    End If
                End With
            ElseIf Me.cboPresetNums.SelectedIndex = 3 Then
                With mCommOps
                    If .SettingName4 <> "" Then
                        Me.txtPresetName.Text = .SettingName4
                        Me.cboCommPort.SelectedItem = .CommPort4
                        Me.cboLineSpeed.SelectedItem = .LineSpeed4
                        Me.cboParity.SelectedItem = .Parity4
                        Me.cboDatabit.SelectedItem = .DataBit4
                        Me.cboStopbit.SelectedItem = .StopBit4
                        Me.cboHandshaking.SelectedItem = .Handshaking4
                        Me.txtPhoneNumber.Text = .PhoneNum4
                    Else
                        fieldClear()
                    End If
                End With
            ElseIf Me.cboPresetNums.SelectedIndex = 4 Then
                With mCommOps
                    If .SettingName5 <> "" Then
                        Me.txtPresetName.Text = .SettingName5
                        Me.cboCommPort.SelectedItem = .CommPort5
                        Me.cboLineSpeed.SelectedItem = .LineSpeed5
                        Me.cboParity.SelectedItem = .Parity5
                        Me.cboDatabit.SelectedItem = .DataBit5
                        Me.cboStopbit.SelectedItem = .StopBit5
                        Me.cboHandshaking.SelectedItem = .Handshaking5
                        Me.txtPhoneNumber.Text = .PhoneNum5
                    Else
                        fieldClear()
                    End If
                End With
            End If

        Catch ex As Exception
            gLogger.WriteException(ex, "CustomComSettings", "cboPresetNums_SelectedIndexChanged")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the same fields the Clear button does. It is used when switching to an empty slot, so
    ''' the previous preset's values are not left on screen and saved under the new number by
    ''' mistake.
    ''' </summary>
    Private Sub fieldClear()
        Try
            Me.txtPresetName.Text = ""
            Me.cboCommPort.SelectedIndex = 0
            Me.cboLineSpeed.SelectedIndex = 0
            Me.cboParity.SelectedIndex = 0
            Me.cboDatabit.SelectedIndex = 0
            Me.cboStopbit.SelectedIndex = 0
            Me.cboHandshaking.SelectedIndex = 0
            Me.txtPhoneNumber.Text = ""
        Catch ex As Exception
            gLogger.WriteException(ex, "CustomComSettings", "fieldClear")
        End Try
    End Sub
End Class
