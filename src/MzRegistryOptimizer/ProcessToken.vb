Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace MzRegistryOptimizer
''' <summary>
''' Wraps a token handle opened with adjust-privileges and query rights. Dispose closes it.
''' </summary>
Public Class ProcessToken : Implements IDisposable

    Private TokenHandle As IntPtr

    '/// <summary>
    '/// Obtains process token of current process.
    '/// </summary>
    Public Shared Function GetFromCurrentProcess() As ProcessToken

        ' The pseudo-handle is only valid inside this process.
        Return GetFromProcessHandle(Kernel32.GetCurrentProcess)

    End Function

    '/// <summary>
    '/// Obtains process token of process which ID is specified by <paramref name="ProcessID"/>.
    '/// </summary>
    '/// <param name="ProcessID">ID of process you want to obtain its token.</param>
    Public Shared Function GetFromProcessID( _
        ByVal ProcessID As Integer) As ProcessToken

        ' OpenProcessToken only needs query-information access on the process handle, which is
        ' closed again once the token is open.
        Dim ProcessHandle As IntPtr = Kernel32.OpenProcess(ProcessAccess.QueryInformation, False, ProcessID)
        GetFromProcessID = GetFromProcessHandle(ProcessHandle)
        Kernel32.CloseHandle(ProcessHandle)

    End Function

    '/// <summary>
    '/// Obtains process token of specified <paramref name="Process"/>.
    '/// </summary>
    '/// <param name="Process">Process you want to obtain its token.</param>
    Public Shared Function GetFromProcess( _
        ByVal Process As Process) As ProcessToken

        Return GetFromProcessHandle(Process.Handle)

    End Function

    '/// <summary>
    '/// Obtains process token of specified <paramref name="ProcessHandle"/>.
    '/// </summary>
    '/// <param name="ProcessHandle">Process handle you want to obtain its token.</param>
    Public Shared Function GetFromProcessHandle( _
        ByVal ProcessHandle As IntPtr) As ProcessToken

        Dim TokenHandle As IntPtr = Nothing

        ' The return value is not read; failure shows as TokenHandle still being zero.
        Advapi32.OpenProcessToken(ProcessHandle, _
            TokenAccessRight.ADJUST_PRIVILEGES Or TokenAccessRight.QUERY, TokenHandle)

        ' Callers get Nothing when the token cannot be opened and must check before calling
        ' Enable.
        If TokenHandle = IntPtr.Zero Then Return Nothing

        Return New ProcessToken(TokenHandle)

    End Function

    Private Sub New(ByVal TokenHandle As IntPtr)
        Me.TokenHandle = TokenHandle
    End Sub

    '/// <summary>
    '/// Enables specified privilege of token to use it.
    '/// </summary>
    Public Sub Enable(ByVal PrivilegeName As String)

        ' An unknown privilege name leaves the LUID at its zero default.
        AdjustPrivilege(LUID.FromPrivilegeName(PrivilegeName), _
            SePrivilegeAction.Enabled)

    End Sub

    '/// <summary>
    '/// Removes privilege from token.
    '/// </summary>
    Public Sub Remove(ByVal PrivilegeName As String)

        ' A removed privilege is gone from this token for good and cannot be enabled again.
        AdjustPrivilege(LUID.FromPrivilegeName(PrivilegeName), _
            SePrivilegeAction.Removed)

    End Sub

    Public Sub AdjustPrivilege( _
        ByVal LUID As LUID, ByVal Attributes As SePrivilegeAction)

        ' A one-entry list, so only this privilege is changed and the others stay as they are.
        Using TP As New TokenPrivileges
            With TP
                .Add(New LUIDAndAttributes With { _
                        .LUID = LUID, _
                        .Attributes = Attributes})
            End With

            AdjustPrivilege(TP)
        End Using

    End Sub

    ''' <summary>
    ''' False keeps the other privileges. Zero buffer length and no previous-state buffer mean the
    ''' old state is not returned. The buffer from AllocHGlobal stays owned by TokenPrivileges.
    ''' </summary>
    Public Sub AdjustPrivilege( _
        ByVal TokenPrivileges As TokenPrivileges)

        ' If an error occured, throw exception.
        If Not Advapi32.AdjustTokenPrivileges(TokenHandle, False, _
            TokenPrivileges.AllocHGlobal, 0, Nothing, Nothing) Then

            Throw New Win32Exception

        End If

        ' A privilege that the token does not hold still returns success, with
        ' ERROR_NOT_ALL_ASSIGNED (1300) as the last error.
        If Marshal.GetLastWin32Error = 1300 Then Throw New Win32Exception(1300)

    End Sub

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' This guard keeps the handle from being closed twice.
        If Not Me.disposedValue Then

            Kernel32.CloseHandle(TokenHandle)

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
