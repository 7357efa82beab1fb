' Opens a process's access token and enables or removes privileges on it. Each factory ends in
' GetFromProcessHandle, which opens the token with query and adjust-privilege rights and wraps the
' handle. The caller owns the result and must Dispose it to close that handle. Privilege changes
' go through a TokenPrivileges list, which is marshalled into one buffer for a single
' AdjustTokenPrivileges call.
Imports System.ComponentModel

Namespace WindowsApplication1
Public Class ProcessToken
    Implements System.IDisposable

    Private TokenHandle As IntPtr
    Private Sub New(TokenHandle As IntPtr)
        Me.TokenHandle = TokenHandle
    End Sub

    Public Shared Function GetFromCurrentProcess() As ProcessToken
        Return GetFromProcessHandle(Kernel32.GetCurrentProcess())
    End Function


    Public Shared Function GetFromProcessID(ProcessID As Integer) As ProcessToken
        ' The process handle is closed again once the token is open.
        Dim ProcessHandle = Kernel32.OpenProcess(ProcessAccess.QueryInformation, False, ProcessID)
        GetFromProcessID = GetFromProcessHandle(ProcessHandle)
        Kernel32.CloseHandle(ProcessHandle)
    End Function

    Public Shared Function GetFromProcess(Process As Process) As ProcessToken
        ' The handle belongs to the Process object, so it is not closed here.
        Return GetFromProcessHandle(Process.Handle)
    End Function

    Public Shared Function GetFromProcessHandle(ProcessHandle As IntPtr) As ProcessToken
        Dim res As IntPtr
        Advapi32.OpenProcessToken(ProcessHandle, TokenAccessRight.QUERY Or TokenAccessRight.ADJUST_PRIVILEGES, res)
        ' A failed open leaves the handle zero and returns Nothing instead of throwing, so callers
        ' must test the result.
        If res = IntPtr.Zero Then
            Return Nothing
        End If
        Return New ProcessToken(res)
    End Function

    Public Sub Enable(PrivilegeName As String)
        AdjustPrivilege(LUID.FromPrivilegeName(PrivilegeName), SePrivilegeAction.Enabled)
    End Sub

    Public Sub Remove(PrivilegeName As String)
        AdjustPrivilege(LUID.FromPrivilegeName(PrivilegeName), SePrivilegeAction.Removed)
    End Sub

    Public Sub AdjustPrivilege(LUID As LUID, Attributes As SePrivilegeAction)
        ' Using frees the unmanaged buffer that AllocHGlobal creates once the adjustment has been
        ' made.
        Using tp As New TokenPrivileges()
            tp.Add(New LUIDAndAttributes() With {
                            .LUID = LUID,
                            .Attributes = Attributes
                   })
            AdjustPrivilege(tp)
        End Using
    End Sub

    Public Sub AdjustPrivilege(TokenPrivileges As TokenPrivileges)
        ' A False result throws a Win32Exception built from the last error, which the Declare call
        ' records.
        If Not Advapi32.AdjustTokenPrivileges(TokenHandle, False, TokenPrivileges.AllocHGlobal, 0, Nothing, Nothing) Then
            Throw New Win32Exception()
        End If
        ' A privilege that the token does not hold still returns success, with
        ' ERROR_NOT_ALL_ASSIGNED (1300) as the last error.
        If Runtime.InteropServices.Marshal.GetLastWin32Error() = 1300 Then Throw New Win32Exception(1300)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag stops a second Dispose from closing the same handle twice; there is no
        ' finalizer, so the handle is closed only through Dispose.
        If Not disposedValue Then
            Kernel32.CloseHandle(TokenHandle)
        End If
        disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
