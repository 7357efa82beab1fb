' Opens registry keys from full names such as "HKEY_LOCAL_MACHINE\SYSTEM" and wraps RegSaveKey and
' RegReplaceKey so a hive can be written to a file or scheduled for replacement. GetHKey turns the
' name into a native handle, SaveKey and ReplaceKey use that handle and close it again, and a
' nonzero Win32 status becomes a Win32Exception.
Imports System.ComponentModel
Imports Microsoft.Win32

Namespace MzRegistryOptimizer
Friend Enum KeyAccessRights As Integer

    QUERY_VALUE = 1
    SET_VALUE = 2
    CREATE_SUB_KEY = 4
    ENUMERATE_SUB_KEYS = 8
    NOTIFY = 16
    CREATE_LINK = 32

    STANDARD_RIGHTS_READ = &H20000
    STANDARD_RIGHTS_WRITE = &H20000
    STANDARD_RIGHTS_REQUIRED = &HF0000
    SYNCHRONIZE = &H100000

    STANDARD_RIGHTS_ALL = &H1F0000

    ''' <summary>
    ''' Works out to 0x20019: 0x20000 plus query 1, enumerate 8 and notify 16; SYNCHRONIZE is not
    ''' among these, so the mask leaves the value unchanged.
    ''' </summary>
    READ = (STANDARD_RIGHTS_READ Or _
            QUERY_VALUE Or _
            ENUMERATE_SUB_KEYS Or _
            NOTIFY) And (Not SYNCHRONIZE)

    WRITE = (STANDARD_RIGHTS_WRITE Or _
             SET_VALUE Or _
             CREATE_SUB_KEY) And (Not SYNCHRONIZE)

    ''' <summary>
    ''' 0x1F0000 plus the six key bits 0x3F gives 0x1F003F, and masking off SYNCHRONIZE 0x100000
    ''' leaves 0xF003F.
    ''' </summary>
    ALL_ACCESS = (STANDARD_RIGHTS_ALL Or _
                  QUERY_VALUE Or _
                  SET_VALUE Or _
                  CREATE_SUB_KEY Or _
                  ENUMERATE_SUB_KEYS Or _
                  NOTIFY Or _
                  CREATE_LINK) And (Not SYNCHRONIZE)

End Enum

Friend Class RegistryEx

    Private Shared ReadOnly HKEY_CLASSES_ROOT As New IntPtr(-2147483648)
    Private Shared ReadOnly HKEY_CURRENT_USER As New IntPtr(-2147483647)
    Private Shared ReadOnly HKEY_LOCAL_MACHINE As New IntPtr(-2147483646)
    Private Shared ReadOnly HKEY_USERS As New IntPtr(-2147483645)
    Private Shared ReadOnly HKEY_CURRENT_CONFIG As New IntPtr(-2147483643)

    Public Shared Function GetHKey(ByVal KeyName As String, Optional ByVal Right As KeyAccessRights = KeyAccessRights.ALL_ACCESS) As IntPtr

        Dim HKeySubKey As IntPtr
        Dim iSeparator As Integer
        Dim sHKey As String, sSubKey As String = Nothing
        Dim HKey As IntPtr

        ' Only the first backslash splits the name, so "HKEY_USERS\A\B" gives root "HKEY_USERS"
        ' and sub key "A\B"; with no backslash the sub key stays Nothing and the root itself is
        ' opened.
        iSeparator = KeyName.IndexOf("\")
        sHKey = KeyName
        If iSeparator > -1 Then
            sHKey = KeyName.Remove(iSeparator)
            sSubKey = KeyName.Substring(iSeparator + 1)
        End If

        Select Case sHKey.ToUpper()
            Case "HKEY_CLASSES_ROOT"
                HKey = HKEY_CLASSES_ROOT
            Case "HKEY_CURRENT_USER"
                HKey = HKEY_CURRENT_USER
            Case "HKEY_LOCAL_MACHINE"
                HKey = HKEY_LOCAL_MACHINE
            Case "HKEY_USERS"
                HKey = HKEY_USERS
            Case "HKEY_CURRENT_CONFIG"
                HKey = HKEY_CURRENT_CONFIG
        End Select

        ' The returned handle must be released with RegCloseKey by the caller, as SaveKey and
        ' ReplaceKey do.
        Advapi32.RegOpenKeyEx(HKey, sSubKey, 0, Right, HKeySubKey)

        Return HKeySubKey

    End Function

    Public Shared Sub SaveKey(ByVal RootKey As String, ByVal NewFile As String)

        ' Try to save hive to new location, then close the key that GetHKey opened.
        Dim HKey As IntPtr = GetHKey(RootKey, KeyAccessRights.ALL_ACCESS)
        ' RegSaveKey needs the backup privilege enabled in the caller's token and fails if the
        ' target file already exists.
        Dim res As Integer = Advapi32.RegSaveKey(HKey, NewFile, Nothing)
        Advapi32.RegCloseKey(HKey)

        ' Throw .Net-exception if an error occured.
        If res > 0 Then Throw New Win32Exception(res)

    End Sub

    Public Shared Sub ReplaceKey(ByVal Key As String, ByVal NewFile As String, ByVal OldFile As String)

        ' Replace hive, then close the key that GetHKey opened.
        Dim HKey As IntPtr = GetHKey(Key, KeyAccessRights.ALL_ACCESS)
        ' Passing Nothing as the sub key makes the opened key itself the one replaced; the new
        ' file is used from the next restart and the current file is kept as OldFile.
        Dim res As Integer = Advapi32.RegReplaceKey(HKey, Nothing, NewFile, OldFile)
        Advapi32.RegCloseKey(HKey)

        ' Throw .Net-exception if an error occured.
        If res > 0 Then Throw New Win32Exception(res)

    End Sub

End Class
End Namespace
