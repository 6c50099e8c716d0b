Imports System.Management

Public Class FootPedalUSB1
Inherits FootPedal

	''' <summary>
	''' The pedal is read by polling this device on each timer tick rather than by waiting for
	''' device events.
	''' </summary>
	Private WithEvents mUsbDevice As UsbDevice
	Private WithEvents mTimer As System.Windows.Forms.Timer

	Private mfPedal1Down As Boolean
	Private mfPedal2Down As Boolean
	Private mfPedal3Down As Boolean

	Public Sub New(ByVal src As Options.FootPedalOptionSrc)
		' src param is not needed for USB pedals
		MyBase.New(src)

		mUsbDevice = New UsbDevice("00FF", "05F3") ' dell USB pedal

		mTimer = New System.Windows.Forms.Timer
		' A 100 ms interval polls the pedal about ten times a second, so presses shorter than that
		' can be missed.
		mTimer.Interval = 100

	End Sub

	''' <summary>
	''' Clearing the down flags means a later all-up report raises no release event.
	''' </summary>
	Public Overrides Sub Reset()
		mfPedal1Down = False
		mfPedal2Down = False
		mfPedal3Down = False
	End Sub

	' open the USB usbdevice
	Public Overrides Function Open(ByVal Comm As AxMSCommLib.AxMSComm) As Boolean

		If mUsbDevice.Open Then
			' The timer starts only after a successful open, so Tick never reads a device that
			' failed to open.
			mTimer.Enabled = True

			Open = True
		Else
			Open = False
		End If

	End Function

	Public Overrides Sub Close()
		Try
			' The timer is stopped before the device closes so that no tick reads from a closing
			' device.
			mTimer.Enabled = False
			mUsbDevice.Close()
		Catch ex As Exception
			gLogger.WriteException(ex, "FootPedalUSB1", "Close")
		End Try
	End Sub

	Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
		Dim inputdata() As Byte

		inputdata = mUsbDevice.Read()
		If inputdata Is Nothing Then Exit Sub

		' Byte 1 carries the pedal state. Hex has no leading zeros, so a value of 1 gives "1".
		' Values that match no case, such as two pedals held together, are ignored.
		Select Case Hex(inputdata(1))
			Case "1" ' pedal down 1
				PedalChange(1, False)
				mfPedal1Down = True
			Case "4" ' pedal down 2
				PedalChange(2, False)
				mfPedal2Down = True
			Case "2" ' pedal down 3
				PedalChange(3, False)
				mfPedal3Down = True
			Case "0" ' pedal up
				' A release report does not say which pedal went up, so only the first flagged
				' pedal (checking 1, then 2, then 3) gets one release per report.
				If mfPedal1Down Then
					PedalChange(1, True)
					mfPedal1Down = False
				ElseIf mfPedal2Down Then
					PedalChange(2, True)
					mfPedal2Down = False
				ElseIf mfPedal3Down Then
					PedalChange(3, True)
					mfPedal3Down = False
				End If
		End Select

	End Sub

End Class
