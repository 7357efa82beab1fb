Imports System.Runtime.InteropServices

Namespace MzRegistryOptimizer
''' <summary>
''' Attribute bits of a native LUID_AND_ATTRIBUTES entry.
''' </summary>
<Flags()> _
Public Enum SePrivilegeAction As Integer

    EnabledByDefault = 1
    Enabled = 2
    ''' <summary>
    ''' Deletes the privilege from the token instead of disabling it.
    ''' </summary>
    Removed = 4
    ''' <summary>
    ''' This literal is the sign bit of a 32-bit Integer, so the enum value is negative.
    ''' </summary>
    UsedForAccess = &H80000000

End Enum

<Flags()> _
Public Enum TokenAccessRight

    ''' <summary>
    ''' Required to attach a primary token to a process.
    ''' <para>The SE_ASSIGNPRIMARYTOKEN_NAME privilege is also needed.</para>
    ''' </summary>
    ASSIGN_PRIMARY = &H1

    ''' <summary>
    ''' Required to duplicate an access token.
    ''' </summary>
    DUPLICATE = &H2

    ''' <summary>
    ''' Required to attach an impersonation token to a process.
    ''' </summary>
    IMPERSONATE = &H4

    ''' <summary>
    ''' Required to query an access token.
    ''' </summary>
    QUERY = &H8

    ''' <summary>
    ''' Required to query the source of an access token.
    ''' </summary>
    QUERY_SOURCE = &H10

    ''' <summary>
    ''' Required to enable or disable the privileges in an access token.
    ''' <para>If you want to change the group of the token, you also need TOKEN_ADJUST_GROUPS.</para>
    ''' </summary>
    ADJUST_PRIVILEGES = &H20

    ''' <summary>
    ''' Required to change the groups of an access token.
    ''' </summary>
    ADJUST_GROUPS = &H40

    ''' <summary>
    ''' Required to change the default owner, primary group, or DACL of an access token.
    ''' </summary>
    ADJUST_DEFAULT = &H80

    ''' <summary>
    ''' Required to adjust the session ID of an access token.
    ''' <para>The SE_TCB_NAME privilege is required.</para>
    ''' </summary>
    ADJUST_SESSIONID = &H100

End Enum

''' <summary>
''' Auto selects the Unicode Reg* entry points. VBByRefStr passes each String by reference as a
''' native string; the ones that may be Nothing go by value as LPTStr, which Mono's marshaller
''' takes. Registry calls return a Win32 error code, zero on success.
''' </summary>
Public Class Advapi32

    Declare Auto Function RegOpenKey Lib "advapi32.dll" _
         (ByVal hKey As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> _
          ByRef lpSubKey As String, ByRef phkResult As IntPtr) As Integer

    Declare Auto Function RegOpenKeyEx Lib "advapi32.dll" _
            (ByVal hKey As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> _
             ByRef lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, _
             ByRef phkResult As IntPtr) As Integer

    ''' <summary>
    ''' Writes the key and all subkeys to a new file. Fails if the file already exists. Needs the
    ''' backup privilege enabled.
    ''' </summary>
    Declare Auto Function RegSaveKey Lib "advapi32.dll" _
        (ByVal hKey As IntPtr, <MarshalAs(UnmanagedType.VBByRefStr)> _
         ByRef lpFile As String, _
         ByVal lpSecurityAttributes As IntPtr) As Integer

    ''' <summary>
    ''' The new file is used for the key from the next restart on, and the current file is kept
    ''' under lpOldFile. A Nothing subkey means hKey itself. Needs the restore and backup
    ''' privileges.
    ''' </summary>
    Declare Auto Function RegReplaceKey Lib "advapi32.dll" _
            (ByVal hKey As IntPtr, <MarshalAs(UnmanagedType.LPTStr)> _
             ByVal lpSubKey As String, <MarshalAs(UnmanagedType.VBByRefStr)> _
             ByRef lpNewFile As String, <MarshalAs(UnmanagedType.VBByRefStr)> _
             ByRef lpOldFile As String) As Integer

    Declare Function RegCloseKey Lib "advapi32.dll" _
        (ByVal hKey As IntPtr) As Integer

    Declare Function AdjustTokenPrivileges Lib "advapi32.dll" _
        (ByVal tokenhandle As IntPtr, _
         ByVal disableprivs As Boolean, _
         ByVal Newstate As IntPtr, ByVal bufferlength As Integer, _
         ByVal PreviousState As IntPtr, _
         ByRef Returnlength As Integer) As Boolean

    ''' <summary>
    ''' A Nothing system name looks up the privilege on the local system.
    ''' </summary>
    Declare Auto Function LookupPrivilegeValue Lib "advapi32.dll" _
        (<MarshalAs(UnmanagedType.LPTStr)> ByVal lpSystemName As String, _
         <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpName As String, _
         ByRef lpLuid As LUID) As Boolean

    ''' <summary>
    ''' Returns False on failure. TokenHandle then keeps whatever it held before the call.
    ''' </summary>
    Declare Function OpenProcessToken Lib "advapi32.dll" _
        (ByVal ProcessHandle As IntPtr, _
         ByVal DesiredAccess As TokenAccessRight, _
         ByRef TokenHandle As IntPtr) As Boolean

End Class
End Namespace
