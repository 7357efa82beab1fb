' Updater stand-in: MzUltimateToolsUpdater.exe, which Options > Check for updates runs beside the
' program as "MzUltimateToolsUpdater.exe -<product> -<version> -<language>". It stands in for the
' updater of the tool suite and for the update server behind it, whose list of latest versions is
' MzUltimateToolsUpdater.versions.txt beside it, one "product version" a line. It prints its answer
' and appends it to MzUltimateToolsUpdater.log beside it.

Imports System.IO

Module MzUltimateToolsUpdater

    Function Main(ByVal args As String()) As Integer
        Dim version As Version = Nothing
        If args.Length <> 3 OrElse Array.Exists(args, Function(arg) Not arg.StartsWith("-") OrElse arg.Length = 1) OrElse
           Not Version.TryParse(args(1).Substring(1), version) Then
            Console.Error.WriteLine("Usage: MzUltimateToolsUpdater.exe -<product> -<version> -<language>")
            Return 2
        End If
        Dim product As String = args(0).Substring(1)
        ' The program starts it by a Windows path, whose last separator Mono leaves as a backslash.
        Dim folder As String = Path.GetDirectoryName(GetType(MzUltimateToolsUpdater).Assembly.Location.Replace("\"c, "/"c))

        Dim latest As Version = Nothing
        For Each line As String In File.ReadAllLines(Path.Combine(folder, "MzUltimateToolsUpdater.versions.txt"))
            Dim fields As String() = line.Split(" "c)
            If fields.Length = 2 AndAlso fields(0) = product Then latest = New Version(fields(1))
        Next

        Dim answer As String
        If latest Is Nothing Then
            answer = product & " is not a known product."
        ElseIf latest > version Then
            answer = product & " " & latest.ToString() & " is out; this is " & version.ToString() & "."
        Else
            answer = product & " " & version.ToString() & " is up to date."
        End If
        Console.WriteLine(answer)
        File.AppendAllText(Path.Combine(folder, "MzUltimateToolsUpdater.log"), answer & vbLf)
        Return 0
    End Function

End Module
