' Declares the kernel32 process-handle calls that ProcessToken uses to reach a process token, plus
' a QueryDosDevice import.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
Public Class Kernel32

    ''' <summary>
    ''' Returns a pseudo-handle for the current process that need not be closed, so
    ''' GetFromCurrentProcess passes it straight through.
    ''' </summary>
    Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr

    Declare Function OpenProcess Lib "kernel32.dll" ( _
       ByVal DesiredAccess As ProcessAccess,
       ByVal InheritHandle As Boolean,
       ByVal ProcessId As Integer) As IntPtr

    Declare Function CloseHandle Lib "kernel32.dll" ( _
       ByVal hObject As IntPtr) As Boolean

    Declare Auto Function QueryDosDevice Lib "kernel32.dll" Alias _
    "QueryDosDevice" (<MarshalAs(UnmanagedType.LPTStr)> ByVal lpDeviceName As String, _
    <MarshalAs(UnmanagedType.LPTStr)> ByVal lpTargetPath As String, ByVal ucchMax As Int32) As Int32

End Class
End Namespace
