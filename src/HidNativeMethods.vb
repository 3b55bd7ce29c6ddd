' Declares the Win32 structures, constants and native entry points for finding a HID device
' through SetupAPI and exchanging feature reports with it. SetupAPI expects an order:
' HidD_GetHidGuid fills a DeviceGuid, SetupDiGetClassDevs turns it into a device list,
' SetupDiEnumDeviceInterfaces walks that list by index, and SetupDiGetDeviceInterfaceDetail yields
' a path for CreateFile. With the open handle, HidD_GetAttributes can be checked against VendorId
' and ProductId, and HidD_GetPreparsedData with HidP_GetCaps gives the report lengths used by
' HidD_GetFeature and HidD_SetFeature. Handles and pointers are declared as Int32, and the Declare
' statements marshal strings as ANSI.
Option Compare Text
Imports System.Text
Imports System.Runtime.InteropServices

Module HidNativeMethods
	''' <summary>
	''' Each cbSize field must be set to the structure's marshaled size before the SetupAPI call, or
	''' the call fails.
	''' </summary>
	Private Structure DeviceInfoData
		Public cbSize As Integer
		Public ClassGuid As DeviceGuid
		Public DevInst As Integer
		Public Reserved As Integer
	End Structure
	Private Structure DeviceInterfaceData
		Public cbSize As Integer
		Public InterfaceClassGuid As DeviceGuid
		Public Flags As Integer
		Public Reserved As Integer
	End Structure
	Private Structure DeviceInterfaceDetail
		Public cbSize As Integer
		<MarshalAs(UnmanagedType.ByValArray, sizeconst:=255)> _
		Public DevicePath() As Char
	End Structure
	''' <summary>
	''' Holds a GUID as 16 raw bytes split 4, 2, 2 and 8, so Data1 to Data3 keep native byte order
	''' instead of being numeric fields.
	''' </summary>
	Private Structure DeviceGuid
		<MarshalAs(UnmanagedType.ByValArray, sizeconst:=4)> _
		Public Data1() As Byte
		<MarshalAs(UnmanagedType.ByValArray, sizeconst:=2)> _
		Public Data2() As Byte
		<MarshalAs(UnmanagedType.ByValArray, sizeconst:=2)> _
		Public Data3() As Byte
		<MarshalAs(UnmanagedType.ByValArray, sizeconst:=8)> _
		Public Data4() As Byte
	End Structure
	''' <summary>
	''' Size must be set before HidD_GetAttributes; the IDs are Short, so an ID above &amp;H7FFF
	''' reads back negative and matches only a constant in the same signed form.
	''' </summary>
	Private Structure HiddAttributes
		Public Size As Integer
		Public VendorID As Short
		Public ProductID As Short
		Public VersionNumber As Short
	End Structure
	Private Structure HidpCaps
		Public Usage As Short
		Public UsagePage As Short
		Public InputReportByteLength As Short
		Public OutputReportByteLength As Short
		Public FeatureReportByteLength As Short
		<MarshalAs(UnmanagedType.ByValArray, sizeconst:=16)> _
		Public Reserved() As Short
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
	Const VendorId As Short = &H3689
	''' <summary>
	''' The S suffix makes this a Short bit pattern: &amp;H8762 is 34658, which wraps to 34658 -
	''' 65536 = -30878, the same value HiddAttributes.ProductID holds for that ID.
	''' </summary>
	Const ProductId As Short = &H8762S
	''' <summary>
	''' Combined as 2 Or 16 = 18, these limit SetupDiGetClassDevs to present devices that expose the
	''' given interface class.
	''' </summary>
	Const DIGCF_PRESENT As Short = 2
	Const DIGCF_DEVICEINTERFACE As Short = 16
	Const INVALID_HANDLE_VALUE As Short = -1
	''' <summary>
	''' GetLastError returns 259 once SetupDiEnumDeviceInterfaces is asked for an index past the
	''' last interface, which is the normal end of enumeration.
	''' </summary>
	Const ERROR_NO_MORE_ITEMS As Short = &H103
	''' <summary>
	''' Without an L suffix &amp;H80000000 is an Integer literal equal to -2147483648, so
	''' GENERIC_READ Or GENERIC_WRITE is &amp;HC0000000, or -1073741824.
	''' </summary>
	Const GENERIC_READ As Int32 = &H80000000
	Const GENERIC_WRITE = &H40000000
	Const FILE_SHARE_READ As Short = 1
	Const FILE_SHARE_WRITE As Short = 2
	Const OPEN_EXISTING As Short = 3
	Const FILE_ATTRIBUTE_NORMAL As Short = &H80
	Const FailedResult As Short = -1
	Const DataLimit As Short = &H1EF
	''' <summary>
	''' A Long above MaxInt32 minus TwoPow32 lands in signed Int32 range, so 3000000000 becomes
	''' -1294967296; TwoPow31 carries the L suffix and is +2147483648, unlike the Integer literal in
	''' GENERIC_READ.
	''' </summary>
	Const TwoPow32 As Long = &H100000000
	Const MaxInt32 As Long = 2147483647
	Const TwoPow31 As Long = &H80000000L
	Const TeaDelta As Long = -1640531527
	Dim workValue As Long
	''' <summary>
	''' ByRef Byte takes the first element of an array, so copying starts there; length counts bytes
	''' and must fit both buffers. A String source is passed as a temporary ANSI copy.
	''' </summary>
	Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByRef source As Byte, ByVal length As Integer)
	Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByVal source As String, ByVal length As Integer)
	Private Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByVal destination As StringBuilder, ByRef source As Byte, ByVal length As Integer)
	Private Declare Function HidD_GetAttributes Lib "HID.dll" Alias "HidD_GetAttributes" (ByVal hidDeviceObject As Int32, ByRef attributes As HiddAttributes) As Boolean
	Private Declare Function HidD_GetHidGuid Lib "HID.dll" Alias "HidD_GetHidGuid" (ByRef hidGuid As DeviceGuid) As Int32
	''' <summary>
	''' Each successful HidD_GetPreparsedData call must be paired with HidD_FreePreparsedData after
	''' HidP_GetCaps has read the data.
	''' </summary>
	Private Declare Function HidD_GetPreparsedData Lib "HID.dll" Alias "HidD_GetPreparsedData" (ByVal hidDeviceObject As Int32, ByRef preparsedData As Int32) As Boolean
	Private Declare Function HidP_GetCaps Lib "HID.dll" Alias "HidP_GetCaps" (ByVal preparsedData As Int32, ByRef capabilities As HidpCaps) As Int32
	Private Declare Function HidD_FreePreparsedData Lib "HID.dll" Alias "HidD_FreePreparsedData" (ByVal preparsedData As Int32) As Boolean
	Private Declare Function HidD_SetFeature Lib "HID.dll" Alias "HidD_SetFeature" (ByVal hidDeviceObject As Int32, ByRef reportBuffer As Byte, ByVal reportBufferLength As Int32) As Boolean
	Private Declare Function HidD_GetFeature Lib "HID.dll" Alias "HidD_GetFeature" (ByVal hidDeviceObject As Int32, ByRef reportBuffer As Byte, ByVal reportBufferLength As Int32) As Boolean
	''' <summary>
	''' The returned list handle must be released with SetupDiDestroyDeviceInfoList on every path,
	''' including the case where no device matches.
	''' </summary>
	Private Declare Function SetupDiGetClassDevs Lib "SetupApi.dll" Alias "SetupDiGetClassDevsA" (ByRef classGuid As DeviceGuid, ByVal enumerator As Int32, ByVal hwndParent As Int32, ByVal flags As Int32) As Int32
	Private Declare Function SetupDiDestroyDeviceInfoList Lib "SetupApi.dll" Alias "SetupDiDestroyDeviceInfoList" (ByVal deviceInfoSet As Int32) As Boolean
	Private Declare Function SetupDiGetDeviceInterfaceDetail Lib "SetupApi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal deviceInfoSet As Int32, ByRef deviceInterfaceData As DeviceInterfaceData, ByRef deviceInterfaceDetailData As DeviceInterfaceDetail, ByVal deviceInterfaceDetailDataSize As Int32, ByRef requiredSize As Int32, ByVal deviceInfoData As Int32) As Boolean
	''' <summary>
	''' memberIndex starts at 0 and goes up by one on each call until the function returns False.
	''' </summary>
	Private Declare Function SetupDiEnumDeviceInterfaces Lib "SetupApi.dll" Alias "SetupDiEnumDeviceInterfaces" (ByVal deviceInfoSet As Int32, ByVal deviceInfoData As Int32, ByRef interfaceClassGuid As DeviceGuid, ByVal memberIndex As Int32, ByRef deviceInterfaceData As DeviceInterfaceData) As Boolean
	Private Declare Function CreateFile Lib "kernel32.dll" Alias "CreateFileA" (ByVal fileName As String, ByVal desiredAccess As Int32, ByVal shareMode As Int32, ByVal securityAttributes As Int32, ByVal creationDisposition As Int32, ByVal flagsAndAttributes As Int32, ByVal templateFile As Int32) As Int32
	Private Declare Function CloseHandle Lib "kernel32.dll" Alias "CloseHandle" (ByVal handle As Int32) As Int32
	Private Declare Function GetLastError Lib "kernel32.dll" Alias "GetLastError" () As Int32
	''' <summary>
	''' Copies the ANSI text plus its terminating zero, so the byte buffer needs lstrlenA(source) +
	''' 1 bytes.
	''' </summary>
	Private Declare Function lstrcpy Lib "kernel32.dll" Alias "lstrcpyA" (ByVal source As String, ByRef destination As Byte) As Int32
	''' <summary>
	''' A named semaphore is shared by every process that opens the same name. Each wait that
	''' returns 0 must be matched by one ReleaseSemaphore call.
	''' </summary>
	Private Declare Function CreateSemaphore Lib "kernel32.dll" Alias "CreateSemaphoreA" (ByVal semaphoreAttributes As Int32, ByVal initialCount As Int32, ByVal maximumCount As Int32, ByVal name As String) As Int32
	Private Declare Function WaitForSingleObject Lib "kernel32.dll" Alias "WaitForSingleObject" (ByVal handle As Int32, ByVal milliseconds As Int32) As Int32
	Private Declare Function ReleaseSemaphore Lib "kernel32.dll" Alias "ReleaseSemaphore" (ByVal semaphore As Int32, ByVal releaseCount As Int32, ByRef previousCount As Int32) As Int32
	Declare Function lstrlenA Lib "kernel32.dll" Alias "lstrlenA" (ByVal text As String) As Integer
	''' <summary>
	''' Public overloads that move an Integer to or from a byte buffer. With length 4 on
	''' little-endian Windows, &amp;H01020304 becomes the bytes 04, 03, 02, 01.
	''' </summary>
	Public Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Byte, ByRef source As Integer, ByVal length As Integer)
	Public Declare Sub RtlMoveMemory Lib "kernel32.dll" Alias "RtlMoveMemory" (ByRef destination As Integer, ByRef source As Byte, ByVal length As Integer)
End Module
