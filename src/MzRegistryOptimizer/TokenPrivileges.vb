' Builds the native TOKEN_PRIVILEGES buffer that ProcessToken.AdjustPrivilege passes to
' AdjustTokenPrivileges. LUID identifies a privilege looked up by name, LUIDAndAttributes pairs it
' with action flags, and TokenPrivileges is a list of those pairs that writes itself into
' unmanaged memory it owns until freed or disposed.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace MzRegistryOptimizer
Public Structure LUID

    Public Shared ReadOnly Zero As Object = New LUID

    Public LowPart As Integer
    Public HighPart As Integer

    Public Shared Function FromPrivilegeName( _
        ByVal PrivilegeName As String) As LUID

        Dim LUID As LUID
        ' Passing Nothing as the system name looks the privilege up on the local machine.
        Advapi32.LookupPrivilegeValue(Nothing, PrivilegeName, LUID)

        Return LUID

    End Function

    Public Shared Operator =(ByVal A As LUID, ByVal B As LUID) As Boolean

        Return (A.LowPart = B.LowPart AndAlso A.HighPart = B.HighPart)

    End Operator

    Public Shared Operator <>(ByVal A As LUID, ByVal B As LUID) As Boolean

        Return (A.LowPart <> B.LowPart OrElse A.HighPart <> B.HighPart)

    End Operator

End Structure

Public Structure LUIDAndAttributes

    Public LUID As LUID
    Public Attributes As SePrivilegeAction

    Public Shared Operator =(ByVal A As LUIDAndAttributes, ByVal B As LUIDAndAttributes) As Boolean

        Return (A.LUID = B.LUID AndAlso A.Attributes = B.Attributes)

    End Operator

    Public Shared Operator <>(ByVal A As LUIDAndAttributes, ByVal B As LUIDAndAttributes) As Boolean

        Return (A.LUID <> B.LUID OrElse A.Attributes <> B.Attributes)

    End Operator

End Structure

Public Class TokenPrivileges
    Inherits List(Of LUIDAndAttributes) : Implements IDisposable

    Private P As IntPtr

    Public Function AllocHGlobal() As IntPtr

        FreeHGlobal()

        ' Layout is a 4-byte count followed by one 12-byte entry per privilege (8-byte LUID,
        ' 4-byte attributes), so one entry needs 16 bytes and two need 28. Any earlier buffer is
        ' freed first, and the returned pointer stays valid only until the next call, FreeHGlobal
        ' or Dispose.
        P = Marshal.AllocHGlobal( _
            Marshal.SizeOf(Count.GetType) + Marshal.SizeOf(GetType(LUIDAndAttributes)) * Count)

        Dim I = P

        ' Write count of privileges in token.
        Marshal.WriteInt32(I, 0, Count)

        ' Translate to begin of array.
        I = Sum(I, Marshal.SizeOf(Count.GetType))

        ' Write privileges into buffer.
        For Each LAA As LUIDAndAttributes In Me

            ' The memory is freshly allocated and holds no earlier structure, so nothing has to be
            ' released before writing.
            Marshal.StructureToPtr(LAA, I, False)
            I = Sum(I, Marshal.SizeOf(LAA.GetType))

        Next

        Return P

    End Function

    ''' <summary>
    ''' Adds a byte offset to a pointer, using ToInt64 in 64-bit processes where ToInt32 could
    ''' overflow.
    ''' </summary>
    Private Shared Function Sum(ByVal P As IntPtr, ByVal I As Integer) As IntPtr

        If IntPtr.Size = 4 Then
            Return New IntPtr(P.ToInt32 + I)
        Else
            Return New IntPtr(P.ToInt64 + I)
        End If

    End Function

    Public Sub FreeHGlobal()

        If P <> IntPtr.Zero Then
            Marshal.FreeHGlobal(P)
            P = IntPtr.Zero
        End If

    End Sub

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then

            FreeHGlobal()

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
