' Stand-in for the HID class driver's calls (hid.dll), which UsbDevice makes to find and read a USB
' foot pedal. A USB device can't be reached here, so these find none: no attributes, no capabilities,
' and UsbDevice.Open reports that no pedal is attached.
Public Module HidApiDeclarations

    Public Structure HIDD_ATTRIBUTES
        Public Size As Integer
        Public VendorID As Short
        Public ProductID As Short
    End Structure

    Public Structure HIDP_CAPS
        Public InputReportByteLength As Short
        Public NumberInputValueCaps As Short
    End Structure

    ''' <summary>The device interface class of HID devices.</summary>
    Public Sub HidD_GetHidGuid(ByRef HidGuid As Guid)
        HidGuid = New Guid("4D1E55B2-F16F-11CF-88CB-001111000030")
    End Sub

    ''' <summary>False: no HID device stands behind the handle.</summary>
    Public Function HidD_GetAttributes(ByVal HidDeviceObject As Integer, ByRef Attributes As HIDD_ATTRIBUTES) As Boolean
        Return False
    End Function

    ''' <summary>False: there is no device to describe, and PreparsedData stays empty.</summary>
    Public Function HidD_GetPreparsedData(ByVal HidDeviceObject As Integer, ByRef PreparsedData As IntPtr) As Boolean
        PreparsedData = IntPtr.Zero
        Return False
    End Function

    Public Function HidD_FreePreparsedData(ByRef PreparsedData As IntPtr) As Boolean
        PreparsedData = IntPtr.Zero
        Return True
    End Function

    ''' <summary>0, not the success status: empty data holds no capabilities.</summary>
    Public Function HidP_GetCaps(ByVal PreparsedData As IntPtr, ByRef Capabilities As HIDP_CAPS) As Integer
        Capabilities = New HIDP_CAPS
        Return 0
    End Function

    ''' <summary>0, not the success status, and no value capabilities.</summary>
    Public Function HidP_GetValueCaps(ByVal ReportType As Short, ByRef ValueCaps As Byte, ByRef ValueCapsLength As Short, ByVal PreparsedData As IntPtr) As Integer
        ValueCapsLength = 0
        Return 0
    End Function

End Module
