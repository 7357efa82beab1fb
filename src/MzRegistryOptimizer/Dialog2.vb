Namespace MzRegistryOptimizer
Public Class Dialog2

    Private Sub KryptonButton1_Click(sender As System.Object, e As System.EventArgs) Handles KryptonButton1.Click
        Dim xDir As String = System.Environment.SystemDirectory  '*Get the System Directory for Reboot
        ' -t 0 restarts with no delay, and Shell returns at once, so the lines below still run.
        Shell(xDir & "\shutdown.exe -r -t 0", AppWinStyle.Hide, False) 'Force reboot Quickly
        ' Windows runs this RunOnce value once, at this user's next logon.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\RunOnce", "MzRegistryOptimizer", My.Computer.FileSystem.CurrentDirectory + "\MzRegistryOptimizer.exe -optok")
        Me.Close()
        Form1.Close()
    End Sub

    Private Sub KryptonButton2_Click(sender As System.Object, e As System.EventArgs) Handles KryptonButton2.Click
        Me.Close()
    End Sub

End Class
End Namespace
