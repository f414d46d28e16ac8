' Holds the constants, a structure and two kernel32 imports needed to open a device path with
' CreateFile and release the handle with CloseHandle. The Integer handle that CreateFile returns
' is the kind of handle clsHID's methods take.
Imports System.Runtime.InteropServices

''' <summary>
''' Windows file API declarations used to open and close the USB card reader's device handles.
''' </summary>
Public Module modFileIOApiDeclarations
    Public Const FILE_FLAG_OVERLAPPED As Integer = &H40000000
    Public Const FILE_SHARE_READ As Integer = &H1
    Public Const FILE_SHARE_WRITE As Integer = &H2
    ''' <summary>
    ''' In VB, &amp;H80000000 is an Integer literal with only the top bit set, which makes it
    ''' negative, but the bits are the ones CreateFile expects.
    ''' </summary>
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    ''' <summary>
    ''' CreateFile returns -1 when it fails, so callers compare its result with this value.
    ''' </summary>
    Public Const INVALID_HANDLE_VALUE As Integer = -1
    Public Const OPEN_EXISTING As Integer = 3

    <StructLayout(LayoutKind.Sequential)>
    Public Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Boolean
    End Structure

    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Boolean

    Public Declare Auto Function CreateFile Lib "kernel32" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
End Module
