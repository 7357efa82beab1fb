' Wraps the 64-bit locally unique identifier that Windows uses for privileges, laid out as two
' 32-bit halves so it marshals into token structures.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
<StructLayout(LayoutKind.Sequential)> _
Public Structure LUID
   Public LowPart As Integer
   Public HighPart As Integer

   Public Shared ReadOnly Zero = New LUID
   ''' <summary>
   ''' Fills the result in place through the ByRef argument and uses the local system because the
   ''' machine name is Nothing.
   ''' </summary>
   Public Shared Function FromPrivilegeName(PrivilegeName As String) As LUID
      FromPrivilegeName = New LUID()
      Advapi32.LookupPrivilegeValue(Nothing, PrivilegeName, FromPrivilegeName)
   End Function

   Public Shared Operator =(a As LUID, b As LUID) As Boolean
      Return a.LowPart = b.LowPart AndAlso a.HighPart = b.HighPart
   End Operator

   Public Shared Operator <>(a As LUID, b As LUID) As Boolean
      Return Not a.LowPart = b.LowPart OrElse Not a.HighPart = b.HighPart
   End Operator
End Structure
End Namespace
