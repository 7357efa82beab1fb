' Opens registry paths under a predefined root as raw handles and uses them to save a key to a
' hive file or schedule its replacement. SaveKey and ReplaceKey both close the handle before
' turning a non-zero result into a Win32Exception.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
Friend Class RegistryEx

   Private Shared ReadOnly HKEY_CLASSES_ROOT As IntPtr = &H80000000
   Private Shared ReadOnly HKEY_CURRENT_USER As IntPtr = &H80000001
   Private Shared ReadOnly HKEY_LOCAL_MACHINE As IntPtr = &H80000002
   Private Shared ReadOnly HKEY_USERS As IntPtr = &H80000003
   Private Shared ReadOnly HKEY_CURRENT_CONFIG As IntPtr = &H80000005

   Public Shared Function GetHKey(KeyName As String, Optional Right As KeyAccessRights = KeyAccessRights.ALL_ACCESS) As IntPtr
      Dim Res As IntPtr
      Dim slpos As Int32
      Dim Base As String
      Dim Key As String = Nothing
      Dim HKey As IntPtr
      ' The text before the first backslash names the root and the rest is the subkey:
      ' HKEY_LOCAL_MACHINE\SYSTEM gives Base HKEY_LOCAL_MACHINE and Key SYSTEM. With no backslash,
      ' Key stays Nothing and the root itself is opened.
      slpos = KeyName.IndexOf("\")
      Base = KeyName
      If slpos > -1 Then
         Base = KeyName.Remove(slpos)
         Key = KeyName.Substring(slpos + 1)
      End If
      Select Case Base.ToUpper
         Case "HKEY_CLASSES_ROOT" : HKey = HKEY_CLASSES_ROOT
         Case "HKEY_CURRENT_USER" : HKey = HKEY_CURRENT_USER
         Case "HKEY_LOCAL_MACHINE" : HKey = HKEY_LOCAL_MACHINE
         Case "HKEY_USERS" : HKey = HKEY_USERS
         Case "HKEY_CURRENT_CONFIG" : HKey = HKEY_CURRENT_CONFIG
      End Select
      Advapi32.RegOpenKeyEx(HKey, Key, 0, Right, Res)
      Return Res
   End Function


   Public Shared Sub SaveKey(RootKey As String, NewFile As String)
      Dim LRes As Integer
      Dim HKey = GetHKey(RootKey, KeyAccessRights.ALL_ACCESS)
      ' RegSaveKey writes the whole key tree to NewFile and fails if that file already exists,
      ' which is why RegistryHive.SaveKey deletes it first.
      LRes = Advapi32.RegSaveKey(HKey, NewFile, 0)
      Advapi32.RegCloseKey(HKey)
      If LRes > 0 Then
         Throw New ComponentModel.Win32Exception(LRes)
      End If
   End Sub

   Public Shared Sub ReplaceKey(Key As String, NewFile As String, OldFile As String)
      Dim LRes As Int32
      Dim HKey = GetHKey(Key, KeyAccessRights.ALL_ACCESS)
      ' With no subkey, the opened key's own hive is replaced: NewFile becomes the hive at the
      ' next system start, and the current hive is kept as OldFile.
      LRes = Advapi32.RegReplaceKey(HKey, Nothing, NewFile, OldFile)
      Advapi32.RegCloseKey(HKey)
      If LRes > 0 Then
         Throw New ComponentModel.Win32Exception(LRes)
      End If
   End Sub
End Class
End Namespace
