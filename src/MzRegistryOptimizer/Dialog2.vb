Namespace MzRegistryOptimizer
Public Class Dialog2

    Private Sub KryptonButton1_Click(sender As System.Object, e As System.EventArgs) Handles KryptonButton1.Click
        Dim xDir As String = System.Environment.SystemDirectory  '*Get the System Directory for Reboot
        ' Windows runs this RunOnce value once, at this user's next logon. It is written before the
        ' restart starts, and names the program's own folder, quoted for a path with spaces.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\RunOnce", "MzRegistryOptimizer", """" & Application.StartupPath & "\MzRegistryOptimizer.exe"" -optok")
        ' -t 0 restarts with no delay, and Shell returns at once, so the lines below still run.
        Shell(xDir & "\shutdown.exe -r -t 0", AppWinStyle.Hide, False) 'Force reboot Quickly
        Me.Close()
        Form1.Close()
    End Sub

    Private Sub KryptonButton2_Click(sender As System.Object, e As System.EventArgs) Handles KryptonButton2.Click
        Me.Close()
    End Sub

End Class
End Namespace
