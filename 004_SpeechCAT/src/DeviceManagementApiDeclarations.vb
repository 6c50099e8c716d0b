' Stand-in for the Setup API's device enumeration (setupapi.dll), which UsbDevice uses to list the
' HID devices that are present. A USB device can't be reached here, so the list is always empty.
Public Module DeviceManagementApiDeclarations

    Public Const DIGCF_PRESENT As Integer = &H2
    Public Const DIGCF_INTERFACEDEVICE As Integer = &H10

    Public Structure SP_DEVICE_INTERFACE_DATA
        Public CbSize As Integer
    End Structure

    Public Structure SP_DEVICE_INTERFACE_DETAIL_DATA
        Public CbSize As Integer
    End Structure

    ''' <summary>The set of present devices of the class; here an empty one, with no handle.</summary>
    Public Function SetupDiGetClassDevs(ByRef ClassGuid As Guid, ByVal Enumerator As String, ByVal hwndParent As Integer, ByVal Flags As Integer) As IntPtr
        Return IntPtr.Zero
    End Function

    ''' <summary>0: the set holds no device interface at MemberIndex.</summary>
    Public Function SetupDiEnumDeviceInterfaces(ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As Integer, ByRef InterfaceClassGuid As Guid, ByVal MemberIndex As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Integer
        Return 0
    End Function

    ''' <summary>False: there is no device interface to detail.</summary>
    Public Function SetupDiGetDeviceInterfaceDetail(ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Integer, ByRef RequiredSize As Integer, ByVal DeviceInfoData As IntPtr) As Boolean
        RequiredSize = 0
        Return False
    End Function

    ''' <summary>True: the empty set holds nothing to free.</summary>
    Public Function SetupDiDestroyDeviceInfoList(ByVal DeviceInfoSet As IntPtr) As Boolean
        Return True
    End Function

End Module
