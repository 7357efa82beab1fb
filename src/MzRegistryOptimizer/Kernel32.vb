' Declares the kernel32 calls that open, close and identify processes and map DOS device names,
' with ProcessAccess giving the access flags for OpenProcess.
Imports System.Runtime.InteropServices

Namespace MzRegistryOptimizer
<Flags()> _
Public Enum ProcessAccess As Integer
    Terminate = 1
    CreateThread = 2
    SetSessionid = 4
    VmOperation = 8
    VmRead = 16
    VmWrite = 32
    DupHandle = 64
    CreateProcess = 128
    SetQuota = 256
    SetInformation = 512
    QueryInformation = 1024
    SuspendResume = 2048
    QueryLimitedInformation = 4096
    ''' <summary>
    ''' 0x1F0FFF is the standard rights 0x1F0000 combined with every process-specific bit up to
    ''' 0xFFF.
    ''' </summary>
    AllAccess = &H1F0FFF
End Enum

Public Class Kernel32

    ''' <summary>
    ''' Returns a pseudo-handle for the calling process, which GetFromCurrentProcess hands straight
    ''' to OpenProcessToken.
    ''' </summary>
    Declare Function GetCurrentProcess Lib "kernel32.dll" _
        () As IntPtr

    Declare Function OpenProcess Lib "kernel32.dll" _
        (ByVal DesiredAccess As ProcessAccess, _
         ByVal InheritHandle As Boolean, _
         ByVal ProcessId As Integer) As IntPtr 'HANDLE

    Declare Function CloseHandle Lib "kernel32.dll" _
        (ByVal hObject As IntPtr) As Boolean

        Declare Auto Function QueryDosDevice Lib "kernel32.dll" _
                (ByVal lpDeviceName As String, _
                 <MarshalAs(UnmanagedType.LPTStr)> ByVal lpTargetPath As String, _
                 ByVal ucchMax As Integer) As Integer

End Class
End Namespace
