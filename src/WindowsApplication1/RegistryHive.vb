' Lists the loaded registry hives and compacts one by saving it to a new file and scheduling that
' file as its replacement. GetRegistryHives reads the HiveList key. It turns each value name into
' an HKEY_ path and each device path into a drive-letter path so the file size can be read.
' SaveKey and ReplaceKey pass the stored HKEY_ path to RegistryEx.
Imports System.Runtime.InteropServices

Namespace WindowsApplication1
Friend Class RegistryHive
   Private Const MACHINE As String = "\REGISTRY\MACHINE\"
   Private Const USER As String = "\REGISTRY\USER\"

   Public Shared Function GetRegistryHives() As RegistryHive()
      Dim ListKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\HiveList")
      Dim RH As New List(Of RegistryHive)(ListKey.ValueCount)
      ' Each value name is a kernel registry path and its data is the hive file's device path;
      ' values with empty data are skipped.
      For Each Name As String In ListKey.GetValueNames
         Dim Device = CStr(ListKey.GetValue(Name))
         If String.IsNullOrEmpty(Device) Then Continue For
         Dim Hive As New RegistryHive
         With Hive
            ._Name = Name
            ._RegistryKey = TranslateRegistryHiveName(Name)
            ._Device = Device
            ._Path = GetPathFromDosDevicePath(Device)
            ' A path that cannot be resolved leaves Exists False and Size zero.
            If Not String.IsNullOrEmpty(._Path) Then
               Dim fr As New System.IO.FileInfo(._Path)
               ._Exists = fr.Exists
               If ._Exists Then ._Size = fr.Length
            End If
         End With
         RH.Add(Hive)
      Next
      ListKey.Close()
      Return RH.ToArray
   End Function

   Private Shared Function GetDosDevice(DeviceName As String) As String
      ' The 260-character NUL buffer receives the target, and only the text before the first NUL
      ' is kept, so only the first of QueryDosDevice's NUL-separated targets is returned.
      Dim buffer As New String(ChrW(0), 260)
      QueryDosDevice(DeviceName, buffer, buffer.Length)
      Return buffer.Remove(buffer.IndexOf(Convert.ToChar(0)))
   End Function

   Private Shared Function GetPathFromDosDevicePath(DosDevicePath As String) As String
      Dim drives = System.IO.DriveInfo.GetDrives
      Dim uB = drives.Length - 1
      Dim dosDevices(0 To uB) As String
      ' Maps each drive name without its trailing backslash, such as C:, to that drive's device
      ' path.
      For n = 0 To uB
         dosDevices(n) = GetDosDevice(drives(n).Name.TrimEnd("\"c))
      Next
      Dim uD = DosDevicePath.Length - 1
      Dim Pos As Int32
      Dim DriveName As String
      Dim Device As String
      Dim m As Integer
      ' Each pass extends Device to the next backslash and compares it, ignoring case, with every
      ' drive's device path. For example, \Device\HarddiskVolume2\Windows\System32\config\SYSTEM
      ' first tries \Device, then \Device\HarddiskVolume2 (Pos 23). If C: maps to that device, the
      ' result is C:\Windows\System32\config\SYSTEM. When nothing matches, an empty string is
      ' returned.
      Do
         DriveName = Nothing
         For Pos = Pos + 1 To uD
            If DosDevicePath(Pos) = "\" Then Exit For
         Next
         Device = DosDevicePath.Substring(0, Pos)
         For m = 0 To uB
            If String.Compare(dosDevices(m), Device, True) = 0 Then
               DriveName = drives(m).Name.TrimEnd("\"c)
               Exit Do
            End If
         Next
      Loop While Pos < uD
      If String.IsNullOrEmpty(DriveName) Then Return ""
      Return DriveName & DosDevicePath.Substring(Pos)
   End Function

   Private Shared Function TranslateRegistryHiveName(Name As String) As String
      Dim Res, Path As String
      Res = "" : Path = ""
      If Name.StartsWith(MACHINE, StringComparison.CurrentCultureIgnoreCase) Then
         Res = "HKEY_LOCAL_MACHINE"
      ElseIf Name.StartsWith(USER, StringComparison.CurrentCultureIgnoreCase) Then
         Res = "HKEY_USERS"
      End If
      ' The third backslash ends the \REGISTRY\MACHINE\ or \REGISTRY\USER\ prefix:
      ' \REGISTRY\MACHINE\SYSTEM gives index 17 and so HKEY_LOCAL_MACHINE\SYSTEM. An unknown
      ' prefix leaves Res empty.
      Dim n As Int32 = GetIndex(Name, "\"c, 3)
      If n > -1 Then Path = Name.Substring(n)
      Return Res & Path
   End Function

   ''' <summary>
   ''' Returns the zero-based index of the n-th occurrence of c, or -1 when there are fewer than n.
   ''' </summary>
   Private Shared Function GetIndex(s As String, c As Char, n As Integer) As Int32
      Dim m As Int32 = 0
      For i = 0 To s.Length - 1
         If s(i) = c Then
            m += 1
            If m = n Then Return i
         End If
      Next
      Return -1
   End Function

   Dim _Name, _RegistryKey, _Device, _Path As String
   Dim _Size As Long
   Dim _Exists As Boolean
   Public ReadOnly Property Name As String
      Get
         Return _Name
      End Get
   End Property
   Public ReadOnly Property RegistryKey As String
      Get
         Return _RegistryKey
      End Get
   End Property
   Public ReadOnly Property Device As String
      Get
         Return _Device
      End Get
   End Property
   Public ReadOnly Property Path As String
      Get
         Return _Path
      End Get
   End Property
   Public ReadOnly Property Size As Long
      Get
         Return _Size
      End Get
   End Property
   Public ReadOnly Property Exists As Boolean
      Get
         Return _Exists
      End Get
   End Property

   Public Sub SaveKey(TempPath As String, ByRef NewSize As Long)
      ' The old temp file is deleted because RegSaveKey will not overwrite an existing file;
      ' NewSize returns the saved file's length so it can be compared with Size.
      If System.IO.File.Exists(TempPath) Then
         System.IO.File.Delete(TempPath)
      End If
      RegistryEx.SaveKey(_RegistryKey, TempPath)
      NewSize = (New System.IO.FileInfo(TempPath)).Length
   End Sub

   Public Sub ReplaceKey(NewFile As String, OldFile As String)
      RegistryEx.ReplaceKey(_RegistryKey, NewFile, OldFile)
   End Sub

   <Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="QueryDosDevice", CharSet:=CharSet.Auto, SetLastError:=True)> _
   Private Shared Function QueryDosDevice(<MarshalAs(UnmanagedType.LPTStr)> ByVal lpDeviceName As String, <MarshalAs(UnmanagedType.LPTStr)> ByVal lpTargetPath As String, ByVal ucchMax As Int32) As Int32
   End Function
End Class
End Namespace
