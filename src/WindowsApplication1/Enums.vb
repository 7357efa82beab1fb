' Holds the access masks and attribute flags passed to the registry, process and token calls; the
' values are the Windows bit values, so members combine with Or.
Namespace WindowsApplication1
Friend Enum KeyAccessRights
   QUERY_VALUE = &H1I
   SET_VALUE = &H2I
   CREATE_SUB_KEY = &H4I
   ENUMERATE_SUB_KEYS = &H8I
   NOTIFY = &H10I
   CREATE_LINK = &H20I
   STANDARD_RIGHTS_READ = &H20000I
   STANDARD_RIGHTS_WRITE = &H20000I
   STANDARD_RIGHTS_REQUIRED = &HF0000I
   SYNCHRONIZE = &H100000I
   STANDARD_RIGHTS_ALL = &H1F0000I

   ''' <summary>
   ''' Combines to &amp;HF003F: the required standard rights plus every key-specific bit from
   ''' &amp;H1 to &amp;H20; RegistryEx opens keys with this by default.
   ''' </summary>
   ALL_ACCESS = STANDARD_RIGHTS_REQUIRED Or SET_VALUE Or QUERY_VALUE Or ENUMERATE_SUB_KEYS Or NOTIFY Or CREATE_SUB_KEY Or CREATE_LINK
   READ = STANDARD_RIGHTS_READ Or ENUMERATE_SUB_KEYS Or NOTIFY Or QUERY_VALUE
   WRITE = STANDARD_RIGHTS_WRITE Or SET_VALUE Or CREATE_SUB_KEY
End Enum

<Flags()> _
Public Enum ProcessAccess
   Terminate = &H1I
   CreateThread = &H2I
   SetSessionid = &H4I
   VmOperation = &H8I
   VmRead = &H10I
   VmWrite = &H20I
   DupHandle = &H40I
   CreateProcess = &H80I
   SetQuota = &H100I
   SetInformation = &H200I
   QueryInformation = &H400I
   SuspendResume = &H800I
   QueryLimitedInformation = &H1000I
   AllAccess = &H1F0FFFI
End Enum

''' <summary>
''' Attribute bits written into each LUIDAndAttributes entry; ProcessToken uses Enabled to switch a
''' privilege on and Removed to drop it from the token.
''' </summary>
<Flags()> _
Public Enum SePrivilegeAction
   EnabledByDefault = &H1I
   Enabled = &H2I
   Removed = &H4I
   UsedForAccess = &H80000000I
End Enum

<Flags()> _
Public Enum TokenAccessRight
   ASSIGN_PRIMARY = &H1I
   DUPLICATE = &H2I
   IMPERSONATE = &H4I
   QUERY = &H8I
   QUERY_SOURCE = &H10I
   ADJUST_PRIVILEGES = &H20I
   ADJUST_GROUPS = &H40I
   ADJUST_DEFAULT = &H80I
   ADJUST_SESSIONID = &H100I
End Enum
End Namespace
