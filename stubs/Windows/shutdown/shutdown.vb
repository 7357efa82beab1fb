' Windows stand-in: shutdown.exe of the stand-in machine's system directory (system/ in the machine
' folder). It restarts nothing: it prints what it is asked to do and appends that line to
' shutdown.log in the machine folder.

Imports System.IO

Module Shutdown

    Function Main(ByVal args As String()) As Integer
        Dim machine As String = Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c))
        Dim line As String = DateTime.Now.ToString("s") & " shutdown " & String.Join(" ", args) &
            If(Array.IndexOf(args, "-r") >= 0, ": restart requested", ": nothing to do")
        Console.WriteLine(line)
        File.AppendAllText(Path.Combine(machine, "shutdown.log"), line & vbLf)
        Return 0
    End Function

End Module
