' Wraps the Windows HID and device-setup APIs for the USB card reader. modHID declares the native
' calls and structures. clsHID reads a device's capabilities and moves reports.
' clsDeviceManagement finds device paths and registers for attach and remove notices. A caller
' first gets the class GUID with HidD_GetHidGuid and passes it to FindDeviceFromGuid for paths. It
' then opens handles with CreateFile and exchanges reports through the nested classes. Each report
' class passes buffer(0) by reference, so the native call works on the whole array from its first
' byte.
Imports System.Runtime.InteropServices

''' <summary>
''' The Windows HID driver calls the USB card reader uses (hid.dll): the HID class GUID, a device's
''' vendor and product IDs, and its feature reports.
''' </summary>
Public Module modHID
    ''' <summary>
    ''' Windows expects Size to hold this structure's size before HidD_GetAttributes fills it. The
    ''' IDs are Short, so an ID of &amp;H8000 or more reads as negative unless it is masked with
    ''' &amp;HFFFF.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure HIDD_ATTRIBUTES
        Public Size As Integer
        Public VendorID As Short
        Public ProductID As Short
        Public VersionNumber As Short
    End Structure

    ''' <summary>
    ''' The field order and the 17 reserved Shorts follow the native layout, so HidP_GetCaps can
    ''' fill this structure directly. The report lengths include the report ID byte, and they are
    ''' the sizes to give the report buffers.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure HIDP_CAPS
        Public Usage As Short
        Public UsagePage As Short
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
        Public FeatureReportByteLength As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> Public Reserved() As Short
        Public NumberLinkCollectionNodes As Short
        Public NumberInputButtonCaps As Short
        Public NumberInputValueCaps As Short
        Public NumberInputDataIndices As Short
        Public NumberOutputButtonCaps As Short
        Public NumberOutputValueCaps As Short
        Public NumberOutputDataIndices As Short
        Public NumberFeatureButtonCaps As Short
        Public NumberFeatureValueCaps As Short
        Public NumberFeatureDataIndices As Short
    End Structure

    Public Declare Sub HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As System.Guid)
    Public Declare Function HidD_GetAttributes Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef Attributes As HIDD_ATTRIBUTES) As Boolean
    ''' <summary>
    ''' Each ByRef Byte parameter receives the first element of a byte array. ReportBufferLength
    ''' tells the driver how far past it to read or write.
    ''' </summary>
    Public Declare Function HidD_GetFeature Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef lpReportBuffer As Byte, ByVal ReportBufferLength As Integer) As Boolean
    Public Declare Function HidD_SetFeature Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef lpReportBuffer As Byte, ByVal ReportBufferLength As Integer) As Boolean
    Public Declare Function HidD_FlushQueue Lib "hid.dll" (ByVal HidDeviceObject As Integer) As Boolean
    Public Declare Function HidD_GetNumInputBuffers Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef NumberBuffers As Integer) As Boolean
    Public Declare Function HidD_SetNumInputBuffers Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByVal NumberBuffers As Integer) As Boolean
    ''' <summary>
    ''' The preparsed data this returns belongs to the caller until it is passed to
    ''' HidD_FreePreparsedData, as GetDeviceCapabilities does.
    ''' </summary>
    Public Declare Function HidD_GetPreparsedData Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef PreparsedData As IntPtr) As Boolean
    Public Declare Function HidD_FreePreparsedData Lib "hid.dll" (ByVal PreparsedData As IntPtr) As Boolean
    ''' <summary>
    ''' Returns an NTSTATUS code rather than a Boolean, which is why it is declared As Integer.
    ''' </summary>
    Public Declare Function HidP_GetCaps Lib "hid.dll" (ByVal PreparsedData As IntPtr, ByRef Capabilities As HIDP_CAPS) As Integer
    Public Declare Function HidD_GetInputReport Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef lpReportBuffer As Byte, ByVal ReportBufferLength As Integer) As Boolean
    Public Declare Function HidD_SetOutputReport Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef lpReportBuffer As Byte, ByVal ReportBufferLength As Integer) As Boolean
    ''' <summary>
    ''' ReadFile and WriteFile are aliased under HID names. Callers here pass IntPtr.Zero for
    ''' lpOverlapped, so no overlapped structure is given.
    ''' </summary>
    Friend Declare Function HidReadFile Lib "kernel32" Alias "ReadFile" (ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As IntPtr) As Boolean
    Friend Declare Function HidWriteFile Lib "kernel32" Alias "WriteFile" (ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As IntPtr) As Boolean
End Module

''' <summary>
''' One opened HID device: its attributes and report sizes, and its input buffer queue.
''' </summary>
Public Class clsHID
    Public DeviceAttributes As HIDD_ATTRIBUTES
    Public Capabilities As HIDP_CAPS

    ''' <summary>
    ''' Gets the preparsed data for the handle, lets HidP_GetCaps fill caps from it, then frees it.
    ''' When the first call fails, the returned structure is all zero and Reserved is Nothing.
    ''' </summary>
    Public Function GetDeviceCapabilities(ByVal hidHandle As Integer) As HIDP_CAPS
        Dim caps As New HIDP_CAPS
        Dim preparsed As IntPtr
        If HidD_GetPreparsedData(hidHandle, preparsed) Then
            HidP_GetCaps(preparsed, caps)
            HidD_FreePreparsedData(preparsed)
        End If
        Return caps
    End Function

    ''' <summary>
    ''' The top-level usage of the device by its usage page and usage.
    ''' </summary>
    Public Function GetHIDUsage(ByVal caps As HIDP_CAPS) As String
        ' Combines page and usage into one key; CInt widens first so the multiply is done as
        ' Integer. Page 1 (generic desktop) with usage 2 gives 1*256+2 = &H102, a mouse; usage 6
        ' gives &H106, a keyboard.
        Select Case CInt(caps.UsagePage) * 256 + caps.Usage
            Case &H102 : Return "mouse"
            Case &H106 : Return "keyboard"
            Case Else : Return "usage page " & Hex(caps.UsagePage) & " usage " & Hex(caps.Usage)
        End Select
    End Function

    ''' <summary>
    ''' Discards the input reports the driver has already queued for the handle, so a later read
    ''' gets a newer report.
    ''' </summary>
    Public Sub FlushQueue(ByVal hidHandle As Integer)
        HidD_FlushQueue(hidHandle)
    End Sub

    Public Sub GetNumberOfInputBuffers(ByVal hidHandle As Integer, ByRef NumberOfInputBuffers As Integer)
        HidD_GetNumInputBuffers(hidHandle, NumberOfInputBuffers)
    End Sub

    ''' <summary>
    ''' Sets how many input reports the driver keeps queued for the handle.
    ''' </summary>
    Public Sub SetNumberOfInputBuffers(ByVal hidHandle As Integer, ByVal NumberOfInputBuffers As Integer)
        HidD_SetNumInputBuffers(hidHandle, NumberOfInputBuffers)
    End Sub

    ''' <summary>
    ''' Reads an input report from the interrupt pipe (ReadFile on the read handle).
    ''' </summary>
    Public Class InputReport
        ''' <summary>
        ''' The three read classes share one signature, so a caller can switch between the interrupt
        ''' pipe, the control pipe and feature reports without changing the call. deviceDetected
        ''' always mirrors success.
        ''' </summary>
        Public Sub Read(ByVal readHandle As Integer, ByVal hidHandle As Integer, ByVal writeHandle As Integer, ByRef deviceDetected As Boolean, ByRef buffer() As Byte, ByRef success As Boolean)
            Dim bytesRead As Integer
            ' A read counts only if ReadFile succeeds and returns at least one byte. AndAlso skips
            ' the byte check when the call itself fails. The whole buffer length is requested.
            success = HidReadFile(readHandle, buffer(0), buffer.Length, bytesRead, IntPtr.Zero) AndAlso bytesRead > 0
            deviceDetected = success
        End Sub
    End Class

    ''' <summary>
    ''' Reads an input report over the control pipe.
    ''' </summary>
    Public Class InputReportViaControlTransfer
        ''' <summary>
        ''' Reads over the control pipe through hidHandle. The driver takes the report ID from
        ''' buffer(0), so it must be set before the call.
        ''' </summary>
        Public Sub Read(ByVal readHandle As Integer, ByVal hidHandle As Integer, ByVal writeHandle As Integer, ByRef deviceDetected As Boolean, ByRef buffer() As Byte, ByRef success As Boolean)
            success = HidD_GetInputReport(hidHandle, buffer(0), buffer.Length)
            deviceDetected = success
        End Sub
    End Class

    Public Class InFeatureReport
        ''' <summary>
        ''' Gets a feature report through hidHandle. As with the control-pipe read, the first byte
        ''' names the report ID.
        ''' </summary>
        Public Sub Read(ByVal readHandle As Integer, ByVal hidHandle As Integer, ByVal writeHandle As Integer, ByRef deviceDetected As Boolean, ByRef buffer() As Byte, ByRef success As Boolean)
            success = HidD_GetFeature(hidHandle, buffer(0), buffer.Length)
            deviceDetected = success
        End Sub
    End Class

    Public Class OutFeatureReport
        ''' <summary>
        ''' Sends the whole buffer as a feature report, with the report ID in its first byte.
        ''' </summary>
        Public Function Write(ByVal buffer() As Byte, ByVal hidHandle As Integer) As Boolean
            Return HidD_SetFeature(hidHandle, buffer(0), buffer.Length)
        End Function
    End Class

    ''' <summary>
    ''' Writes an output report to the interrupt pipe (WriteFile on the write handle).
    ''' </summary>
    Public Class OutputReport
        ''' <summary>
        ''' A write counts only when every byte went out. With a 9-byte buffer, 9 bytes written
        ''' returns True and 8 returns False.
        ''' </summary>
        Public Function Write(ByVal buffer() As Byte, ByVal writeHandle As Integer) As Boolean
            Dim bytesWritten As Integer
            Return HidWriteFile(writeHandle, buffer(0), buffer.Length, bytesWritten, IntPtr.Zero) AndAlso bytesWritten = buffer.Length
        End Function
    End Class

    Public Class OutputReportViaControlTransfer
        ''' <summary>
        ''' Sends the buffer as an output report over the control pipe through hidHandle rather than
        ''' the write handle.
        ''' </summary>
        Public Function Write(ByVal buffer() As Byte, ByVal hidHandle As Integer) As Boolean
            Return HidD_SetOutputReport(hidHandle, buffer(0), buffer.Length)
        End Function
    End Class
End Class

''' <summary>
''' Finds the device paths of a device class (setupapi.dll) and asks Windows to tell a window when
''' a device of that class is attached or removed (user32.dll).
''' </summary>
Public Class clsDeviceManagement
    ''' <summary>
    ''' cbSize must hold this structure's marshalled size before enumeration, which
    ''' FindDeviceFromGuid sets.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As Integer
        Public InterfaceClassGuid As Guid
        Public Flags As Integer
        Public Reserved As IntPtr
    End Structure

    ''' <summary>
    ''' dbcc_name covers only the first character of the name. A filter by class GUID leaves it
    ''' empty.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure DEV_BROADCAST_DEVICEINTERFACE
        Public dbcc_size As Integer
        Public dbcc_devicetype As Integer
        Public dbcc_reserved As Integer
        Public dbcc_classguid As Guid
        Public dbcc_name As Short
    End Structure

    ''' <summary>
    ''' DIGCF_PRESENT keeps only attached devices. DIGCF_DEVICEINTERFACE makes ClassGuid an
    ''' interface class GUID.
    ''' </summary>
    Private Const DIGCF_PRESENT As Integer = 2
    Private Const DIGCF_DEVICEINTERFACE As Integer = &H10
    Private Const DBT_DEVTYP_DEVICEINTERFACE As Integer = 5
    ''' <summary>
    ''' Marks hRecipient as a window handle, so attach and remove notices arrive as messages to that
    ''' window.
    ''' </summary>
    Private Const DEVICE_NOTIFY_WINDOW_HANDLE As Integer = 0

    Private Declare Auto Function SetupDiGetClassDevs Lib "setupapi.dll" (ByRef ClassGuid As Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As Integer) As IntPtr
    Private Declare Auto Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As Guid, ByVal MemberIndex As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean
    Private Declare Auto Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Integer, ByRef RequiredSize As Integer, ByVal DeviceInfoData As IntPtr) As Boolean
    Private Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr) As Integer
    Private Declare Auto Function RegisterDeviceNotification Lib "user32.dll" (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Integer) As IntPtr
    Private Declare Function UnregisterDeviceNotification Lib "user32.dll" (ByVal Handle As IntPtr) As Boolean

    ''' <summary>
    ''' Fills DevicePathName with the path of each present device of the class; True when there is one.
    ''' </summary>
    Public Function FindDeviceFromGuid(ByVal ClassGuid As Guid, ByRef DevicePathName() As String) As Boolean
        ' Gets the set of present devices that expose the class interface. The outer Finally
        ' destroys the set however the loop ends.
        Dim info As IntPtr = SetupDiGetClassDevs(ClassGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
        Dim found As Boolean = False
        Try
            Dim index As Integer = 0
            Dim data As New SP_DEVICE_INTERFACE_DATA
            data.cbSize = Marshal.SizeOf(data)
            ' Stops at the upper bound of the caller's array, or when enumeration returns False
            ' after the last device. The array must be allocated beforehand. With a 0-to-4 array
            ' and two devices, entries 0 and 1 are filled and the loop ends at index 2.
            Do While index <= DevicePathName.GetUpperBound(0) AndAlso SetupDiEnumDeviceInterfaces(info, IntPtr.Zero, ClassGuid, index, data)
                Dim size As Integer = 0
                ' With no buffer, this call only reports the required size in size. It returns
                ' False by design, so its result is ignored.
                SetupDiGetDeviceInterfaceDetail(info, data, IntPtr.Zero, 0, size, IntPtr.Zero)
                Dim detail As IntPtr = Marshal.AllocHGlobal(size)
                Try
                    ' cbSize of the detail structure is 8 on 64-bit. On 32-bit it is 4 plus one
                    ' character: 6 for Unicode, 5 for ANSI. It is not the size of the whole
                    ' buffer.
                    Marshal.WriteInt32(detail, IIf(IntPtr.Size = 8, 8, 4 + Marshal.SystemDefaultCharSize))
                    If SetupDiGetDeviceInterfaceDetail(info, data, detail, size, size, IntPtr.Zero) Then
                        ' The path starts right after the 4-byte cbSize field, and PtrToStringAuto
                        ' reads it up to its terminating null.
                        DevicePathName(index) = Marshal.PtrToStringAuto(New IntPtr(detail.ToInt64 + 4))
                        found = True
                    End If
                Finally
                    Marshal.FreeHGlobal(detail)
                End Try
                ' index advances even when the detail call fails, so that array entry stays as it
                ' was and the next device gets the next slot.
                index += 1
            Loop
        Finally
            SetupDiDestroyDeviceInfoList(info)
        End Try
        ' True when at least one path was written into the array.
        Return found
    End Function

    ''' <summary>
    ''' Notices go to FormHandle's window. The handle returned in DeviceNotificationHandle must be
    ''' kept to pass later to StopReceivingDeviceNotifications.
    ''' </summary>
    Public Function RegisterForDeviceNotifications(ByVal DevicePathName As String, ByVal FormHandle As IntPtr, ByVal ClassGuid As Guid, ByRef DeviceNotificationHandle As IntPtr) As Boolean
        Dim filter As New DEV_BROADCAST_DEVICEINTERFACE
        filter.dbcc_size = Marshal.SizeOf(filter)
        filter.dbcc_devicetype = DBT_DEVTYP_DEVICEINTERFACE
        filter.dbcc_classguid = ClassGuid
        Dim buffer As IntPtr = Marshal.AllocHGlobal(filter.dbcc_size)
        Try
            ' The filter is copied into unmanaged memory because the API takes a pointer. Windows
            ' reads it during the call, and the Finally block frees it right after.
            Marshal.StructureToPtr(filter, buffer, False)
            DeviceNotificationHandle = RegisterDeviceNotification(FormHandle, buffer, DEVICE_NOTIFY_WINDOW_HANDLE)
        Finally
            Marshal.FreeHGlobal(buffer)
        End Try
        ' RegisterDeviceNotification returns zero when it fails, so a zero handle gives False.
        Return DeviceNotificationHandle <> IntPtr.Zero
    End Function

    Public Sub StopReceivingDeviceNotifications(ByVal DeviceNotificationHandle As IntPtr)
        UnregisterDeviceNotification(DeviceNotificationHandle)
    End Sub
End Class
