' Windows stand-in: makes a stand-in Windows machine in a folder, for the registry optimizer under
' Mono. It writes the hive files, the HiveList key in the Mono machine registry store of the folder
' (registry/, which MONO_REGISTRY_PATH names), the privileges that the account holds (privileges)
' and the system directory with shutdown.exe (system/). Run it without MONO_IOMAP, which would
' turn the name "\shutdown.exe" into "shutdown.exe".
' Usage: MakeMachine.exe <folder> [--no-privileges]

Imports System.IO
Imports Microsoft.Win32

Module MakeMachine

    ''' <summary>
    ''' Each hive: its kernel name, its file under the folder, its size in KB and the share of the
    ''' size that deleted values left free, in %.
    ''' </summary>
    Private ReadOnly Hives As (Name As String, File As String, SizeKB As Integer, FreePercent As Integer)() = {
        ("\REGISTRY\MACHINE\SYSTEM", "Windows/System32/config/SYSTEM", 4096, 25),
        ("\REGISTRY\MACHINE\SOFTWARE", "Windows/System32/config/SOFTWARE", 3072, 40),
        ("\REGISTRY\MACHINE\SAM", "Windows/System32/config/SAM", 256, 10),
        ("\REGISTRY\MACHINE\SECURITY", "Windows/System32/config/SECURITY", 256, 0),
        ("\REGISTRY\USER\.DEFAULT", "Windows/System32/config/DEFAULT", 512, 20),
        ("\REGISTRY\USER\S-1-5-21-1004336348-1177238915-682003330-1001", "Users/User/NTUSER.DAT", 1024, 30)
    }

    Private Declare Function chmod Lib "libc" (ByVal path As String, ByVal mode As Integer) As Integer

    Function Main(ByVal args As String()) As Integer
        If args.Length = 0 OrElse args.Length > 2 OrElse (args.Length = 2 AndAlso args(1) <> "--no-privileges") Then
            Console.Error.WriteLine("Usage: MakeMachine.exe <folder> [--no-privileges]")
            Return 2
        End If
        Dim folder As String = Path.GetFullPath(args(0))
        ' Before the registry is first used, which fixes the store.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(folder, "registry"))

        Using list As RegistryKey = Registry.LocalMachine.CreateSubKey("SYSTEM\CurrentControlSet\Control\HiveList")
            For Each hive In Hives
                Dim file As String = Path.Combine(folder, hive.File)
                Directory.CreateDirectory(Path.GetDirectoryName(file))
                WriteHive(file, hive.SizeKB, hive.FreePercent)
                list.SetValue(hive.Name, DevicePath(file))
            Next
            ' As on Windows: a hive that lives in memory only, and one whose file is missing.
            list.SetValue("\REGISTRY\MACHINE\HARDWARE", "")
            list.SetValue("\REGISTRY\MACHINE\BCD00000000", DevicePath(Path.Combine(folder, "Boot/BCD")))
        End Using

        File.WriteAllText(Path.Combine(folder, "privileges"), If(args.Length = 1, "SeBackupPrivilege" & vbLf & "SeRestorePrivilege" & vbLf, ""))

        ' Mono finds "\shutdown.exe" on PATH under that name, then runs it as "shutdown.exe".
        Dim system As String = Path.Combine(folder, "system")
        Directory.CreateDirectory(system)
        Dim shutdown As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "shutdown.exe")
        File.Copy(shutdown, Path.Combine(system, "shutdown.exe"), True)
        File.Copy(shutdown, Path.Combine(system, "\shutdown.exe"), True)
        chmod(Path.Combine(system, "\shutdown.exe"), &O755)

        Console.WriteLine("Machine made in " & folder)
        Return 0
    End Function

    Private Function DevicePath(ByVal file As String) As String
        Return "\Device\HarddiskVolume1" & file.Replace("/", "\")
    End Function

    ''' <summary>
    ''' Blocks of 1 KB, each of text lines or, spread evenly, of NUL bytes.
    ''' </summary>
    Private Sub WriteHive(ByVal file As String, ByVal sizeKB As Integer, ByVal freePercent As Integer)
        Using stream As New FileStream(file, FileMode.Create)
            For block As Integer = 0 To sizeKB - 1
                Dim bytes(1023) As Byte
                If (block * freePercent) \ 100 = ((block + 1) * freePercent) \ 100 Then
                    Dim content As String = ""
                    Do While content.Length < bytes.Length
                        content &= "Value" & block & "_" & content.Length & "=REG_SZ:" & Path.GetFileName(file) & vbLf
                    Loop
                    bytes = Text.Encoding.ASCII.GetBytes(content.Substring(0, bytes.Length))
                End If
                stream.Write(bytes, 0, bytes.Length)
            Next
        End Using
    End Sub

End Module
