' Pairs a privilege LUID with its attribute flags in the sequential 12-byte LUID_AND_ATTRIBUTES
' layout, which TokenPrivileges copies into unmanaged memory; equality compares both fields.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
<StructLayout(LayoutKind.Sequential)> _
Public Structure LUIDAndAttributes
   Public LUID As LUID
   Public Attributes As SePrivilegeAction

   Public Shared Operator =(a As LUIDAndAttributes, b As LUIDAndAttributes) As Boolean
      Return a.LUID = b.LUID AndAlso a.Attributes = b.Attributes
   End Operator

   Public Shared Operator <>(a As LUIDAndAttributes, b As LUIDAndAttributes) As Boolean
      Return a.LUID <> b.LUID OrElse a.Attributes <> b.Attributes
   End Operator
End Structure
End Namespace
