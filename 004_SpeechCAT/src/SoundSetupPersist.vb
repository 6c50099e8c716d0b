' This class provides persistence for the Sound Setup Configurations.

Partial Public Class SoundSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the dialog's current channel settings under sName. The default index of -1 appends a
    ''' new configuration, and any other index overwrites that slot in place. Example: with 3 stored
    ''' configurations, a call with no index writes slot 3 and raises the count to 4, while a call
    ''' with index 1 rewrites slot 1 and leaves the count at 3. Failures are logged and shown as a
    ''' warning rather than thrown.
    ''' </summary>
    Public Sub WriteConfiguration(ByVal sName As String, Optional ByVal iIndex As Integer = -1)
        Try
            With mPersist
                If iIndex = -1 Then iIndex = .ConfigurationCount
                .ConfigurationName(iIndex) = sName
                .ChannelCount(iIndex) = numChannelCount.Value
                Dim i As Integer
                For i = 0 To numChannelCount.Value - 1
                    .Name(iIndex, i) = mcboNames(i).Text
                    .WaveIn(iIndex, i) = mcboWaveIns(i).Text
                    .Format(iIndex, i) = mcboFormats(i).Text
                    ' Volume is stored only when its track bar is shown; otherwise any earlier
                    ' Volume key for this slot is kept, or the key stays absent and later reads
                    ' return -1.
                    If mtbVolume(i).Visible Then
                        .Volume(iIndex, i) = mtbVolume(i).Value
                    End If
                    .Gain(iIndex, i) = mtbGain(i).Value
                Next
                ' The count is raised only after every channel key is written, so an exception
                ' part-way through leaves the new slot outside the counted range.
                If iIndex = .ConfigurationCount Then
                    .ConfigurationCount += 1
                End If
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetup", "WriteConfiguration")
            mStatus.WarningMsg("There was a problem saving a configuration.")
        End Try
    End Sub
    ''' <summary>
    ''' Loads a stored configuration into the dialog in three stages: set each channel's combos and
    ''' confirm each value stuck, call Apply to make it the active setup, then restore volume and
    ''' gain. A combo mismatch aborts before Apply, so Apply is never called for a partly set
    ''' dialog. An Apply failure is only logged, and the track bars are still restored.
    ''' </summary>
    Private Sub ReadConfiguration(ByVal iIndex As Integer)
        Cursor = Cursors.WaitCursor
        ' Declared outside the inner Try so that its Catch can build the error message from them.
        Dim sName As String = "", sWaveIn As String = "", sFormat As String = ""
        Try
            Dim lInfo As SoundSetupPersist = mPersist
            ' Set first because both loops below run to this count; a missing ChannelCount key
            ' reads as 0, which skips both loops.
            numChannelCount.Value = lInfo.ChannelCount(iIndex)

            Try
                Dim i As Integer
                For i = 0 To numChannelCount.Value - 1
                    mcboNames(i).Enabled = True
                    mcboWaveIns(i).Enabled = True
                    mcboFormats(i).Enabled = True
                    ' Captured before the combos are set so that, if one of them fails, the
                    ' message reports this channel's stored name, wave-in and format.
                    sName = lInfo.Name(iIndex, i)
                    sWaveIn = lInfo.WaveIn(iIndex, i)
                    sFormat = lInfo.Format(iIndex, i)

                    ' Set Name
                    mcboNames(i).Text = lInfo.Name(iIndex, i)
                    ' Reading Text back catches a value the combo did not end up showing. Example:
                    ' if a stored device is no longer listed and the combo holds other text, the
                    ' thrown exception lands in the Catch below with this channel's values.
                    If mcboNames(i).Text <> lInfo.Name(iIndex, i) Then
                        ' Something went wrong trying to set this combo.
                        Throw New System.Exception
                    End If

                    ' Set WaveInDevice
                    mcboWaveIns(i).Text = lInfo.WaveIn(iIndex, i)
                    If mcboWaveIns(i).Text <> lInfo.WaveIn(iIndex, i) Then
                        ' Something went wrong trying to set this combo.
                        Throw New System.Exception
                    End If

                    ' Set Format
                    mcboFormats(i).Text = lInfo.Format(iIndex, i)
                    If mcboFormats(i).Text <> lInfo.Format(iIndex, i) Then
                        ' Something went wrong trying to set this combo.
                        Throw New System.Exception
                    End If
                Next
            Catch ex As Exception
                gLogger.WriteException(ex, "SoundSetup", "ReadConfiguration")
                EnableOkAndApply(True, False)
                mStatus.ErrorMsg("Can't load that configuration.  There was a problem setting this device: " + _
                                  sName + ", " + sWaveIn + ", " + sFormat + ".")
                ' Reset here because the Return below bypasses the reset at the end of the method.
                Cursor = Cursors.Default
                ' Returning here skips Apply and the volume and gain restore, so the track bars
                ' keep whatever values they had.
                Return
            End Try

            ' An exception from Apply is logged under its own tag and does not stop the volume and
            ' gain restore below.
            Try
                '' Now set this configuration to the active.
                '' We may fail here, since we weren't able to find a
                '' good match above, so let this fail.
                If Apply() Then
                    '' No error, set active.
                    EnableOkAndApply(False, False)
                End If
            Catch ex As Exception
                gLogger.WriteException(ex, "SoundSetup", "ReadConfiguration2")
            End Try

            ' And items
            Dim iChannel As Integer
            ' This loop runs even when Apply failed or returned False.
            For iChannel = 0 To numChannelCount.Value - 1
                ' A stored value below zero, including the -1 returned for a missing key, is
                ' skipped and the track bar keeps its current value.
                If lInfo.Volume(iIndex, iChannel) >= 0 AndAlso mtbVolume(iChannel).Visible Then
                    mtbVolume(iChannel).Value = lInfo.Volume(iIndex, iChannel)
                End If
                ' Gain follows the same rule but does not check track-bar visibility.
                If lInfo.Gain(iIndex, iChannel) >= 0 Then
                    mtbGain(iChannel).Value = lInfo.Gain(iIndex, iChannel)
                End If
            Next
            lInfo = Nothing

        Catch ex As Exception
            ' Errors outside the two inner handlers, such as from ChannelCount or the track-bar
            ' assignments, end up here as a warning.
            gLogger.WriteException(ex, "SoundSetup", "ReadConfiguration")
            mStatus.WarningMsg("There was a problem reading a configuration.")
        End Try
        Cursor = Cursors.Default

    End Sub
    Private Sub LinkLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

End Class

''' <summary>
''' The following class will store Sound Setup Configurations.
''' </summary>
Public Class SoundSetupPersist
    ''' <summary>
    ''' Ini accessor whose current Key selects the entry; every property sets Key immediately before
    ''' its GetValue or SetValue, so the two calls must stay together.
    ''' </summary>
    Private mIni As SpeechCAT.Ini

    Public Sub New()
        ' All configurations live in the "Sound Setup Persist" section of the application INI
        ' file, as one flat set of keys per configuration and channel.
        mIni = New SpeechCAT.Ini(gProduct.FileApplicationINI, "Sound Setup Persist", "")
    End Sub

    ''' <summary>
    ''' Returns the number of rows in the table (the number of items).
    ''' </summary>
    ''' <remarks>Can also be set to add rows to the table.</remarks>
    Public Property ConfigurationCount() As Integer
        Get
            With mIni
                .Key = "ConfigurationCount"
                Dim iInteger As Integer
                ' A missing key yields 0, so a fresh settings file reports no configurations.
                .GetValue(iInteger, 0)
                Return iInteger
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "ConfigurationCount"
                .SetValue(Value)
            End With
        End Set
    End Property
    ''' <summary>
    ''' Default property, so persist(i) returns the name of configuration i, stored under keys such
    ''' as ConfigurationName0; unset slots read as an empty string.
    ''' </summary>
    Default Public Property ConfigurationName(ByVal iConfiguration As Integer) As String
        Get
            Dim sString As String = ""
            With mIni
                .Key = "ConfigurationName" + iConfiguration.ToString
                .GetValue(sString, "", False)
            End With
            If gfLogState Then gLogger.Write("Configuration Name for " + iConfiguration.ToString + ": " + sString)
            Return sString
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "ConfigurationName" + iConfiguration.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property ChannelCount(ByVal iConfiguration As Integer) As Integer
        Get
            With mIni
                .Key = "ChannelCount" + iConfiguration.ToString
                Dim iInteger As Integer
                ' A missing key reads as 0 channels.
                .GetValue(iInteger, 0)
                Return iInteger
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "ChannelCount" + iConfiguration.ToString
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Name(ByVal iConfiguration As Integer, ByVal iChannel As Integer) As String
        Get
            Dim sString As String = ""
            With mIni
                ' Per-channel keys join the configuration and channel numbers with a dash, so
                ' configuration 2, channel 0 uses Name2-0; without the dash, 1-12 and 11-2 would
                ' both become 112.
                .Key = "Name" + iConfiguration.ToString + "-" + iChannel.ToString
                .GetValue(sString, "", False)
            End With
            If gfLogState Then gLogger.Write("Item Name for " + iConfiguration.ToString + ", " + iChannel.ToString + ": " + sString.ToString)
            Return sString
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Name" + iConfiguration.ToString + "-" + iChannel.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property WaveIn(ByVal iConfiguration As Integer, ByVal iChannel As Integer) As String
        Get
            Dim sString As String = ""
            With mIni
                .Key = "WaveIn" + iConfiguration.ToString + "-" + iChannel.ToString
                .GetValue(sString, "", True)
            End With
            Return sString
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "WaveIn" + iConfiguration.ToString + "-" + iChannel.ToString
                .SetValue(Value, True)
            End With
        End Set
    End Property

    Public Property Type(ByVal iConfiguration As Integer, ByVal iChannel As Integer) As String
        Get
            Dim sString As String = ""
            With mIni
                .Key = "Type" + iConfiguration.ToString + "-" + iChannel.ToString
                .GetValue(sString, "", False)
            End With
            Return sString
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Type" + iConfiguration.ToString + "-" + iChannel.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Format(ByVal iConfiguration As Integer, ByVal iChannel As Integer) As String
        Get
            Dim sString As String = ""
            With mIni
                .Key = "Format" + iConfiguration.ToString + "-" + iChannel.ToString
                .GetValue(sString, "", False)
            End With
            Return sString
        End Get
        Set(ByVal Value As String)
            With mIni
                .Key = "Format" + iConfiguration.ToString + "-" + iChannel.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Volume(ByVal iConfiguration As Integer, ByVal iChannel As Integer) As Integer
        Get
            If gfLogState Then gLogger.Write("Getting Volume for " + iConfiguration.ToString + ", " + iChannel.ToString)
            With mIni
                .Key = "Volume" + iConfiguration.ToString + "-" + iChannel.ToString
                Dim iInteger As Integer
                ' A missing Volume key reads as -1, the value ReadConfiguration treats as leave
                ' the track bar alone.
                .GetValue(iInteger, -1)
                Return iInteger
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "Volume" + iConfiguration.ToString + "-" + iChannel.ToString
                .SetValue(Value)
            End With
        End Set
    End Property

    Public Property Gain(ByVal iConfiguration As Integer, ByVal iChannel As Integer) As Integer
        Get
            If gfLogState Then gLogger.Write("Getting Gain for " + iConfiguration.ToString + ", " + iChannel.ToString)
            With mIni
                .Key = "Gain" + iConfiguration.ToString + "-" + iChannel.ToString
                Dim iInteger As Integer
                ' Gain uses the same -1 default for a missing key.
                .GetValue(iInteger, -1)
                Return iInteger
            End With
        End Get
        Set(ByVal Value As Integer)
            With mIni
                .Key = "Gain" + iConfiguration.ToString + "-" + iChannel.ToString
                .SetValue(Value)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Copies the configuration named sConfigName into a new GarrozoBase as tracks, and records
    ''' that name in gOptions.SoundSetupConfiguration. A channel whose format contains STEREO, in
    ''' any case, is paired with the following channel to form one track. If no configuration has
    ''' that name, nothing is copied or recorded. Exceptions are only logged.
    ''' </summary>
    Public Shared Sub StoreConfigurationForGarrozo(ByVal sConfigName As String)

        Try
            Dim SetupPersist As New SoundSetupPersist
            Dim GarrozoObject As New GarrozoBase
            ' Counts tracks, not channels; it is reset to 0 before the second pass so it can serve
            ' as the output track index.
            Dim lTrackCount = 0

            ' Try and see if there is a configuration already set up
            For count = 0 To SetupPersist.ConfigurationCount - 1

                If sConfigName = SetupPersist.ConfigurationName(count) Then

                    ' Set up a config since there is already one in place

                    For lTrackIndex = 0 To SetupPersist.ChannelCount(count) - 1
                        ' Advancing the For variable inside the body makes the loop skip the next
                        ' channel, since a stereo channel and the one after it form one track.
                        ' Example: mono, stereo and right-half channels with ChannelCount 3 visit
                        ' index 0, then 1 (jumping to 2), giving a track count of 2.
                        If InStr(SetupPersist.Format(count, lTrackIndex).ToUpper(), "STEREO") > 0 Then lTrackIndex += 1
                        lTrackCount += 1
                    Next

                    GarrozoObject.TrackCount = lTrackCount

                    ' Reset the track count for the next loop
                    lTrackCount = 0

                    For lSoundSetupIndex = 0 To SetupPersist.ChannelCount(count) - 1

                        Dim bIsStereo = (InStr(SetupPersist.Format(count, lSoundSetupIndex).ToUpper(), "STEREO") > 0)
                        If bIsStereo Then
                            ' Stereo tracks are named "left / right" from this channel and the
                            ' next.
                            GarrozoObject.Name(lTrackCount) = SetupPersist.Name(count, lSoundSetupIndex) & " / " & SetupPersist.Name(count, lSoundSetupIndex + 1)
                        Else
                            GarrozoObject.Name(lTrackCount) = SetupPersist.Name(count, lSoundSetupIndex)
                        End If
                        ' Wave-in, type, format, gain and volume come from the current channel,
                        ' which is the left half for a stereo pair.
                        GarrozoObject.WaveIn(lTrackCount) = SetupPersist.WaveIn(count, lSoundSetupIndex)
                        GarrozoObject.Channel(lTrackCount) = SetupPersist.Type(count, lSoundSetupIndex)
                        GarrozoObject.Format(lTrackCount) = SetupPersist.Format(count, lSoundSetupIndex)
                        GarrozoObject.LeftGain(lTrackCount) = SetupPersist.Gain(count, lSoundSetupIndex)
                        GarrozoObject.LeftVolume(lTrackCount) = SetupPersist.Volume(count, lSoundSetupIndex)

                        If bIsStereo Then
                            ' The right half's gain and volume are read from the following channel
                            ' index.
                            GarrozoObject.RightGain(lTrackCount) = SetupPersist.Gain(count, lSoundSetupIndex + 1)
                            GarrozoObject.RightVolume(lTrackCount) = SetupPersist.Volume(count, lSoundSetupIndex + 1)

                            ' Same skip as in the counting pass, so both passes agree on the
                            ' number of tracks.
                            lSoundSetupIndex += 1
                        End If

                        lTrackCount += 1
                    Next

                    ' Recorded on each match, so if several configurations share the name, the
                    ' last matching one is the name left in gOptions.
                    gOptions.SoundSetupConfiguration = SetupPersist.ConfigurationName(count)
                End If
            Next count

        Catch ex As Exception
            gLogger.WriteException(ex, "SoundSetupPersist", "StoreConfigurationForGarrozo")
        End Try

    End Sub

End Class
