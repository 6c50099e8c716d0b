Public Class UsbDevice

#Region "Declarations"

  Private msiVendorID As Short
  Private msiProductID As Short
  Private miReadHandle As Integer = -1
  Private miBufferSize As Integer
  Private mOverlapped As FileIOApiDeclarations.OVERLAPPED
  Private mbReadBuffer() As Byte

#End Region

  Public Delegate Sub ConnectedEventHandler()
  Public Delegate Sub DisconnectedEventHandler()
  Public Event Connected As ConnectedEventHandler
  Public Event Disconnected As DisconnectedEventHandler

#Region "Methods"

  Public Sub New(ByVal sProductID As String, ByVal sVendorID As String)
    msiProductID = CShort(Val("&h" & sProductID))
    msiVendorID = CShort(Val("&h" & sVendorID))
  End Sub

  Public Function Open() As Boolean
    Close()

    Dim DeviceAttributes As New HidApiDeclarations.HIDD_ATTRIBUTES
    Dim iNbrDevices As Integer
    Dim asDevicePath() As String
    Dim iRequiredSize As Integer
    Dim DevInterfaceData As New DeviceManagementApiDeclarations.SP_DEVICE_INTERFACE_DATA
    Dim fDeviceFound As Boolean
    Dim sc As FileIOApiDeclarations.SECURITY_ATTRIBUTES
    Dim lpGUID As System.Guid
    Dim hDevInfo As IntPtr
    Dim iMember As Integer
    Dim hFile As Integer
    Dim dia As New DeviceManagementApiDeclarations.SP_DEVICE_INTERFACE_DETAIL_DATA
    Dim lpPtr As IntPtr, lpData As IntPtr

    sc.lpSecurityDescriptor = 0
    sc.bInheritHandle = True
    sc.nLength = Len(sc)

    '    'Returns System.Guid value that corresponds to this GUID
    lpGUID = Guid.Empty
    HidApiDeclarations.HidD_GetHidGuid(lpGUID)

    '    'Retrieves a handle to a device information set for a specified group of devices.
    hDevInfo = _
      DeviceManagementApiDeclarations.SetupDiGetClassDevs(lpGUID, _
                                                          vbNullString, _
                                                          0, _
                                                          (DeviceManagementApiDeclarations.DIGCF_PRESENT Or _
                                                          DeviceManagementApiDeclarations.DIGCF_INTERFACEDEVICE))
    iMember = 0
    Do
      ' populate the structure's size:
      DevInterfaceData.CbSize = Runtime.InteropServices.Marshal.SizeOf(DevInterfaceData)

      ' Retrieves a handle to a SP_DEVICE_INTERFACE_DETAIL_DATA structure
      ' for a specified device interface in a device information set:
      If DeviceManagementApiDeclarations.SetupDiEnumDeviceInterfaces(hDevInfo, 0, lpGUID, iMember, DevInterfaceData) = 0 Then
        Exit Do
      Else
        iMember += 1
      End If

      '      ' Find out the required buffer size to pass to the next API call:
      DeviceManagementApiDeclarations.SetupDiGetDeviceInterfaceDetail(hDevInfo, DevInterfaceData, IntPtr.Zero, 0, iRequiredSize, IntPtr.Zero)

      dia.CbSize = Runtime.InteropServices.Marshal.SizeOf(dia)

      '      ' Allocate enough memory:
      lpPtr = Runtime.InteropServices.Marshal.AllocHGlobal(iRequiredSize)
      ' store the cbSize parameter in the first four bytes of the memory allocated 
      Runtime.InteropServices.Marshal.WriteInt32(lpPtr, 4 + Runtime.InteropServices.Marshal.SystemDefaultCharSize)

      '      '      ' Retrieve a SP_DEVICE_INTERFACE_DETAIL_DATA structure 
      '      '      ' that contains the path needed to access the device:
      DeviceManagementApiDeclarations.SetupDiGetDeviceInterfaceDetail(hDevInfo, DevInterfaceData, lpPtr, iRequiredSize, iRequiredSize, IntPtr.Zero)
      ' the path is contained in the last part of the memory block, so I have to add 4 to the base pointer address to find the actual pointer 
      '      ' This basically de-references nsMemoryPtr (after advancing its address by 4) 
      '      ' and returns a string from start of nsMemoryPtr + 4 until a null character
      lpData = New IntPtr(lpPtr.ToInt32() + 4)
      ReDim Preserve asDevicePath(iNbrDevices)
      asDevicePath(iNbrDevices) = Runtime.InteropServices.Marshal.PtrToStringAuto(lpData)
      iNbrDevices += 1


      Runtime.InteropServices.Marshal.FreeHGlobal(lpPtr)
    Loop
    DeviceManagementApiDeclarations.SetupDiDestroyDeviceInfoList(hDevInfo)
    ' no suitable devices found:
    If iNbrDevices = 0 Then Return False
    For iSubcnt As Integer = 0 To iNbrDevices - 1
      ' open the device with read/write access
      hFile = FileIOApiDeclarations.CreateFile(asDevicePath(iSubcnt), FileIOApiDeclarations.GENERIC_READ Xor FileIOApiDeclarations.GENERIC_WRITE, FileIOApiDeclarations.FILE_SHARE_READ Xor FileIOApiDeclarations.FILE_SHARE_WRITE, sc, FileIOApiDeclarations.OPEN_EXISTING, 0, 0)
      If Not hFile = FileIOApiDeclarations.INVALID_HANDLE_VALUE Then
        ' populate the structure's size:
        DeviceAttributes.Size = Runtime.InteropServices.Marshal.SizeOf(DeviceAttributes)

        ' query the HID device's attributes
        If HidApiDeclarations.HidD_GetAttributes(hFile, DeviceAttributes) Then
          'if this is the device we want
          If (DeviceAttributes.VendorID = msiVendorID) AndAlso _
            (DeviceAttributes.ProductID = msiProductID) Then
            fDeviceFound = True
            Dim oCaps As HidApiDeclarations.HIDP_CAPS = GetDeviceCapabilities(hFile)
            miBufferSize = oCaps.InputReportByteLength

            miReadHandle = FileIOApiDeclarations.CreateFile(asDevicePath(iSubcnt), FileIOApiDeclarations.GENERIC_READ Xor FileIOApiDeclarations.GENERIC_WRITE, FileIOApiDeclarations.FILE_SHARE_READ Xor FileIOApiDeclarations.FILE_SHARE_WRITE, sc, FileIOApiDeclarations.OPEN_EXISTING, FileIOApiDeclarations.FILE_FLAG_OVERLAPPED, 0)
            mOverlapped.hEvent = FileIOApiDeclarations.CreateEvent(sc, True, True, "")
            mOverlapped.Offset = 0
            mOverlapped.OffsetHigh = 0
          End If
        End If
      End If
      FileIOApiDeclarations.CloseHandle(hFile)
      If fDeviceFound Then
        Return True
      End If
    Next
  End Function

  Public Sub Close()
    Try
      If mOverlapped.hEvent <> 0 Then FileIOApiDeclarations.CloseHandle(mOverlapped.hEvent)
      mOverlapped.hEvent = 0
      miBufferSize = 0
      If Not (miReadHandle = -1) Then
        FileIOApiDeclarations.CloseHandle(miReadHandle)
        miReadHandle = -1
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "UsbDevice", "Close")
    End Try
  End Sub

  Private Function GetDeviceCapabilities(ByVal iHandle As Integer) As HidApiDeclarations.HIDP_CAPS
    Dim oCaps As New HidApiDeclarations.HIDP_CAPS
    Dim lpData As IntPtr
    Dim abValueCaps(1023) As Byte

    Try
      'Get the top-level collection's preparsed data.
      HidApiDeclarations.HidD_GetPreparsedData(iHandle, lpData)

      ' use the HidP_GetCaps function to find out more about the device:
      If HidApiDeclarations.HidP_GetCaps(lpData, oCaps) <> 0 Then
        HidApiDeclarations.HidP_GetValueCaps(0, abValueCaps(0), oCaps.NumberInputValueCaps, lpData)
        HidApiDeclarations.HidD_FreePreparsedData(lpData)
      End If
      Return oCaps
    Catch ex As Exception
      gLogger.WriteException(ex, "UsbDevice", "GetDeviceCapabilities")
      Return Nothing
    End Try
  End Function

  Public Function Read() As Byte()
    Dim dw As Integer
    Try
      ReDim mbReadBuffer(miBufferSize - 1)

      FileIOApiDeclarations.ReadFile(miReadHandle, mbReadBuffer(0), miBufferSize, dw, mOverlapped)
      Select Case FileIOApiDeclarations.WaitForSingleObject(mOverlapped.hEvent, 0)
        Case FileIOApiDeclarations.WAIT_OBJECT_0
          Return mbReadBuffer
        Case FileIOApiDeclarations.WAIT_TIMEOUT
          FileIOApiDeclarations.CancelIo(miReadHandle)
        Case Else
          RaiseEvent Disconnected()
      End Select
      Return Nothing
    Catch ex As Exception
      gLogger.WriteException(ex, "UsbDevice", "Read")
      Return Nothing
    End Try
  End Function

#End Region

End Class
