' Collects LUIDAndAttributes entries and serialises them into an unmanaged TOKEN_PRIVILEGES block
' for AdjustTokenPrivileges. The class owns that one block, and each AllocHGlobal, FreeHGlobal or
' Dispose frees the previous one. A returned pointer is therefore valid only until the next of
' those calls.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
Public Class TokenPrivileges
    Inherits List(Of LUIDAndAttributes)
    Implements IDisposable

   Private P As IntPtr
   Public Function AllocHGlobal() As IntPtr
      FreeHGlobal()
      ' The size is a 4-byte count plus 12 bytes per entry, so one entry gives 16 bytes, with the
      ' count at offset 0 and the entry at offset 4.
      P = Marshal.AllocHGlobal(Marshal.SizeOf(Count.GetType) + Marshal.SizeOf(GetType(LUIDAndAttributes)) * Count)
      Dim ptr As IntPtr = P
      Marshal.WriteInt32(ptr, 0, Count)
      ptr = Sum(ptr, Marshal.SizeOf(Count.GetType))
      For Each a As LUIDAndAttributes In Me
         Marshal.StructureToPtr(a, ptr, False)
         ptr = Sum(ptr, Marshal.SizeOf(a.GetType))
      Next
      Return P
   End Function

   ''' <summary>
   ''' Adds a byte offset using the integer width that matches the process's pointer size.
   ''' </summary>
   Private Shared Function Sum(P As IntPtr, I As Integer) As IntPtr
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

#Region "IDisposable Support"
   Private disposedValue As Boolean = False

   ' IDisposable
   Protected Overridable Sub Dispose(disposing As Boolean)
      If Not disposedValue Then
         FreeHGlobal()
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
