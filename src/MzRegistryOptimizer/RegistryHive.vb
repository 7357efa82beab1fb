' Lists the loaded registry hives and pairs each with its file on disk so it can be saved to a
' fresh copy and swapped in. GetRegistryHives reads the HiveList key, turns each native hive name
' into an HKEY-style key name and each device path into a drive path, then records the file's
' size; SaveKey and ReplaceKey pass that key name to RegistryEx.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Namespace MzRegistryOptimizer
Friend Class RegistryHive

    Const MACHINE As String = "\REGISTRY\MACHINE\"
    Const USER As String = "\REGISTRY\USER\"

    Private _Name As String
    Private _RegistryKey As String
    Private _Device As String
    Private _Path As String
    Private _Size As Long
    Private _Exists As Boolean

    Private Declare Unicode Function QueryDosDevice Lib "kernel32.dll" Alias "QueryDosDeviceW" _
            (<MarshalAs(UnmanagedType.LPWStr)> ByVal lpDeviceName As String, _
             <MarshalAs(UnmanagedType.LPWStr)> ByVal lpTargetPath As String, _
             ByVal ucchMax As Integer) As Integer

    Public Shared Function GetRegistryHives() As RegistryHive()

        Dim keyHivelist As RegistryKey = _
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\HiveList")

        ' HiveList maps each hive's native name, such as "\REGISTRY\MACHINE\SYSTEM", to the device
        ' path of its file; hives with an empty value are skipped below.
        Dim result As New List(Of RegistryHive)(keyHivelist.ValueCount)

        For Each valueName As String In keyHivelist.GetValueNames()

            Dim deviceName As String = CStr(keyHivelist.GetValue(valueName))
            If String.IsNullOrEmpty(deviceName) Then Continue For

            Dim hive As New RegistryHive(), hiveFile As FileInfo
            hive._Name = valueName
            hive._RegistryKey = TranslateRegistryHiveName(valueName)
            hive._Device = deviceName
            hive._Path = GetPathFromDosDevicePath(deviceName)

            ' When no drive matches the device, Path is empty and the hive keeps Exists False and
            ' Size 0.
            If hive._Path.Length > 0 Then
                hiveFile = New FileInfo(hive._Path)
                hive._Exists = hiveFile.Exists
                If hive._Exists Then hive._Size = hiveFile.Length
            End If

            result.Add(hive)

        Next

        keyHivelist.Close()
        Return result.ToArray

    End Function

    Private Shared Function GetDosDevice(ByVal DeviceName As String) As String

        Dim targetPath As New String(Chr(0), 260)
        ' Only the text before the first null is kept, which for a drive name such as "C:" is its
        ' device path, for example "\Device\HarddiskVolume1".
        QueryDosDevice(DeviceName, targetPath, targetPath.Length)

        Return targetPath.Remove(targetPath.IndexOf(Convert.ToChar(0)))

    End Function

    Private Shared Function GetPathFromDosDevicePath(ByVal DosDevicePath As String) As String

        Dim driveList() As DriveInfo = DriveInfo.GetDrives()
        Dim iUBound As Integer = driveList.Length - 1
        Dim driveDeviceList As String() = New String(iUBound) {}

        ' Drive names lose their trailing backslash because QueryDosDevice takes "C:" rather than
        ' "C:\".
        For i As Integer = 0 To iUBound
            driveDeviceList(i) = GetDosDevice(driveList(i).Name.TrimEnd("\"c))
        Next

        Dim prefix As String = Nothing
        Dim j As Integer, jUBound As Integer
        jUBound = DosDevicePath.Length - 1

        ' Grows the candidate prefix one path segment at a time until it equals a drive's device.
        ' For "\Device\HarddiskVolume1\Windows\config\SYSTEM" the first pass tries "\Device", the
        ' second "\Device\HarddiskVolume1"; if that is the device of C:, prefix is "C:" and the
        ' result is "C:\Windows\config\SYSTEM". With no match the function returns "".
        Do

            Dim dosDevice As String

            For j = j + 1 To jUBound
                If DosDevicePath(j) = "\" Then Exit For
            Next

            dosDevice = DosDevicePath.Substring(0, j)

            For i As Integer = 0 To iUBound

                If String.Compare(driveDeviceList(i), dosDevice, True) = 0 Then
                    prefix = driveList(i).Name.TrimEnd("\"c, "/"c)
                    Exit For
                End If

            Next

        Loop While j < jUBound AndAlso prefix Is Nothing

        If prefix Is Nothing Then Return ""
        Return prefix & DosDevicePath.Substring(j)

    End Function

    Private Shared Function TranslateRegistryHiveName( _
        ByVal Name As String) As String

        Dim host As String = ""
        Dim target As String = ""

        ' For "\REGISTRY\MACHINE\SYSTEM" the host is HKEY_LOCAL_MACHINE and the third backslash
        ' sits at index 17, so target is "\SYSTEM" and the result is "HKEY_LOCAL_MACHINE\SYSTEM";
        ' a name under neither prefix keeps an empty host.
        If Name.StartsWith(MACHINE, StringComparison.CurrentCultureIgnoreCase) Then
            host = "HKEY_LOCAL_MACHINE"
        ElseIf Name.StartsWith(USER, StringComparison.CurrentCultureIgnoreCase) Then
            host = "HKEY_USERS"
        End If

        Dim iTarget As Integer = GetIndex(Name, "\"c, 3)
        If iTarget > -1 Then target = Name.Substring(iTarget)

        Return host & target

    End Function

    Private Shared Function GetIndex(ByVal s As String, ByVal c As Char, ByVal n As Integer) As Integer

        Dim count As Integer = 0

        For i As Integer = 0 To s.Length - 1

            If s(i) = c Then

                count += 1

                If count = n Then Return i

            End If

        Next

        Return -1

    End Function

    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    Public ReadOnly Property RegistryKey() As String
        Get
            Return _RegistryKey
        End Get
    End Property

    Public ReadOnly Property Device() As String
        Get
            Return _Device
        End Get
    End Property

    Public ReadOnly Property Path() As String
        Get
            Return _Path
        End Get
    End Property

    Public ReadOnly Property Size() As Long
        Get
            Return _Size
        End Get
    End Property

    Public ReadOnly Property Exists() As Boolean
        Get
            Return _Exists
        End Get
    End Property

    Public Sub SaveKey(ByVal TempPath As String, ByRef NewSize As Long)

        ' The temporary file is deleted first since RegSaveKey will not overwrite an existing
        ' file; NewSize then reports the saved copy's length.
        If File.Exists(TempPath) Then File.Delete(TempPath)

        RegistryEx.SaveKey(_RegistryKey, TempPath)

        NewSize = New FileInfo(TempPath).Length

    End Sub

    Public Sub ReplaceKey(ByVal NewFile As String, ByVal OldFile As String)

        RegistryEx.ReplaceKey(_RegistryKey, NewFile, OldFile)

    End Sub

End Class
End Namespace
