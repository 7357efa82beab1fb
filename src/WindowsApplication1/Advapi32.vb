' Declares the advapi32 registry and token functions that the rest of the program calls through
' this class. The registry functions return a Win32 error code that is zero on success, and
' RegistryEx turns a non-zero code into an exception. The token functions return Boolean instead,
' so ProcessToken reads the failure reason from the last-error value.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
Public Class Advapi32

   Declare Auto Function RegOpenKey Lib "advapi32.dll" _
       (ByVal hKey As IntPtr, _
       ByVal lpSubKey As String, _
       ByRef phkResult As IntPtr) As Integer


   Declare Auto Function RegOpenKeyEx Lib "advapi32.dll" _
       (ByVal hKey As IntPtr, _
       ByVal lpSubKey As String, _
       ByVal ulOptions As Integer, _
       ByVal samDesired As Integer, _
       ByRef phkResult As IntPtr) As Integer

   Declare Auto Function RegSaveKey Lib "advapi32.dll" _
       (ByVal hKey As IntPtr, _
       ByVal lpFile As String, _
       ByVal lpSecurityAttributes As IntPtr) As Integer

   Declare Auto Function RegReplaceKey Lib "advapi32.dll" (
             ByVal hKey As IntPtr,
             ByVal lpSubKey As String,
             ByVal lpNewFile As String,
             ByVal lpOldFile As String) As Integer


   Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As IntPtr) As Integer

   ''' <summary>
   ''' Newstate must point to a TOKEN_PRIVILEGES block such as the one TokenPrivileges.AllocHGlobal
   ''' builds; ProcessToken passes zero length and no previous-state buffer.
   ''' </summary>
   Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal tokenhandle As IntPtr, ByVal disableprivs As Boolean, ByVal Newstate As IntPtr, ByVal bufferlength As Integer, ByVal PreviousState As IntPtr, ByRef Returnlength As Integer) As Boolean


   ''' <summary>
   ''' A Nothing system name looks the privilege up on the local machine, which is how
   ''' LUID.FromPrivilegeName calls it.
   ''' </summary>
   Declare Auto Function LookupPrivilegeValue Lib "advapi32.dll" _
          (ByVal lpSystemName As String, _
           ByVal lpName As String, _
           ByRef lpLuid As LUID _
       ) As Boolean

   Declare Function OpenProcessToken Lib "advapi32.dll" ( _
      ByVal ProcessHandle As IntPtr,
      ByVal DesiredAccess As TokenAccessRight,
      ByRef TokenHandle As IntPtr) As Boolean

End Class
End Namespace
