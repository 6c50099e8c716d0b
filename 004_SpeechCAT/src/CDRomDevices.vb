''' <summary>
''' Builds, once at construction, a list of the machine's CD-ROM drives, pairing each drive's root
''' path with a "\Device\CdRom" name numbered in discovery order. GetDeviceName looks a name up by
''' drive string, and FirstBurner gives the first drive found.
''' </summary>
Public Class CdRomDevices
    Protected Structure Device
        Dim sName As String
        Dim sDriveLetter As String
    End Structure
    Protected mDevices() As Device
    Private miCount As Integer

    Sub New()
        'GET THE PATHS OF THE LOGICAL DRIVES
        Dim asDrives() As String = IO.Directory.GetLogicalDrives
        For i As Integer = 0 To asDrives.GetUpperBound(0)
            If Win32API.GetDriveType(asDrives(i)) = Win32API.DriveType.CDROM Then
                'SAVE THE DEVICE NAME FOR THE CD-BURNER PROPERTIES CLASS
                ReDim Preserve mDevices(miCount)
                With mDevices(miCount)
                    .sDriveLetter = asDrives(i)
                    ' The number counts only CD-ROM drives, so if D:\ and F:\ qualify, F:\ gets
                    ' \Device\CdRom1.
                    .sName = "\Device\CdRom" & miCount.ToString
                End With
                miCount += 1
            End If
        Next
    End Sub

    Public Function GetDeviceName(ByVal sDrive As String, ByRef sDeviceName As String) As Boolean
        ' Bounded by miCount because mDevices stays Nothing when no CD-ROM drive exists.
        For i As Integer = 0 To miCount - 1
            With mDevices(i)
                ' Exact, case-sensitive match against the "D:\" form; with no match the function
                ' returns False and leaves sDeviceName unchanged.
                If .sDriveLetter = sDrive Then
                    sDeviceName = .sName
                    Return True
                End If
            End With
        Next
    End Function

    Public ReadOnly Property FirstBurner() As String
        Get
            If miCount > 0 Then
                Return mDevices(0).sDriveLetter
            Else
                Return ""
            End If
        End Get
    End Property
End Class
