' Lets an administrator compact registry hives and swap the compacted copies in. On load it
' enables the restore and backup privileges, deletes leftover backup files and lists each hive.
' The build button starts a background worker that saves each checked hive to a temporary file,
' records the new size, and unchecks hives that failed or did not shrink. The apply button
' replaces each checked hive with its temporary file, keeping a backup, and temporary files are
' deleted when the form closes. RegistryHives must be filled on load before any cleanup or list
' routine runs.
Imports System.ComponentModel

Namespace MzRegistryOptimizer
Public Class Form1
    ''' <summary>
    ''' Positions of the subitems added in LoadLV, so Build and Butok_Click can address cells by
    ''' index; the item text itself is column 0.
    ''' </summary>
    Private Enum ListViewColumn
        Name = 0
        Path = 1
        Size = 2
        NewSize = 3
        Rate = 4
        [Error] = 5
    End Enum

    ''' <summary>
    ''' Appended to a hive's path: the temporary file is written by Build, and the backup file is
    ''' passed to ReplaceKey when applying.
    ''' </summary>
    Private Const TempFileExt As String = ".tmp"
    Private Const BackupFileExt As String = ".bak"

    Private RegistryHives() As RegistryHive

    ''' <summary>
    ''' Entries with {0} are filled by Replace rather than String.Format, and callers pick them by
    ''' index.
    ''' </summary>
    Private ReadOnly Msg() As String = {
            "It is recommended to close any open programs, before continuing!",
            "Creating new file" & vbNewLine & "{0}",
            "Completed , you may decrease totally: {0} KB" & vbNewLine & "Choose the new registry hives that you wish to renew and then click 'Apply ...'",
            "Completed . You have to restart Windows, for changes to take effect.",
            "You need to restart Windows, after applying new registry!" & vbNewLine & "{0}",
            "You have not created new version of {0} yet"
        }

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Label2.Visible = False

        Dim str As String = Command()
        ' No Return follows Close, so the rest of this handler still runs.
        If str = "-optok" Then
            MsgBox("New registry activated successfully!", MsgBoxStyle.Information, "Gartalin Registry Optimizer")
            Close()
        End If

        ' A privilege failure only warns; loading continues either way.
        Try
            SetPrivilege("SeRestorePrivilege")
            SetPrivilege("SeBackupPrivilege")
        Catch ex As Exception
            MessageBox.Show("You don't have required privilege to use this program , make sure that you run this program as a member of administrator group", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        KryptonButton3.Enabled = False

        PB.Visible = False

        RegistryHives = RegistryHive.GetRegistryHives()

        ' If a backup cannot be deleted, the user is told to restart and is shown that hive's
        ' path.
        CleanBackupFiles()

        LoadLV()
    End Sub

    Private Shared Sub SetPrivilege(ByVal privilege As String)
        Dim token As ProcessToken = ProcessToken.GetFromCurrentProcess()
        token.Enable(privilege)
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        CleanTempFiles()
    End Sub

    Private Sub CleanTempFiles()
        Try
            ' The inner Try lets the remaining hives be cleaned when one delete fails.
            For Each h In RegistryHives
                Try
                    If IO.File.Exists(h.Path & TempFileExt) Then
                        IO.File.Delete(h.Path & TempFileExt)
                    End If
                Catch
                End Try
            Next
        Catch
        End Try
    End Sub

    Private Sub CleanBackupFiles()
        For Each h In RegistryHives
            Try
                If IO.File.Exists(h.Path & BackupFileExt) Then
                    IO.File.Delete(h.Path & BackupFileExt)
                End If
            Catch ex As Exception
                MessageBox.Show(Msg(4).Replace("{0}", h.Path))
            End Try
        Next
    End Sub

    Private Sub LoadLV()
        For Each h In RegistryHives
            Dim li As ListViewItem = LV.Items.Add(h.Name)
            li.SubItems.Add(h.Path)
            ' Hives that do not exist start unchecked and are shown in red.
            li.Checked = h.Exists
            ' Integer division truncates, for example 2,500,000 bytes shows as 2441 KB; NewSize
            ' starts equal to Size and Rate starts at 100.
            li.SubItems.Add(h.Size \ 1024)
            If Not h.Exists Then
                li.ForeColor = Color.Red
            End If
            li.SubItems.Add(h.Size \ 1024)
            li.SubItems.Add(100)
            li.SubItems.Add("")
            li.Tag = h
        Next
    End Sub

    Private Sub Butbuild_Click(sender As Object, e As EventArgs) Handles KryptonButton1.Click
        If LV.CheckedItems.Count > 0 Then
            If MessageBox.Show(Msg(0), "Gartalin Registry Optimizer", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                PB.Visible = True
                Cursor = Cursors.WaitCursor
                ' Only DoWork is handled; the closing UI updates happen at the end of StartBuild
                ' instead.
                Dim Worker As New BackgroundWorker
                AddHandler Worker.DoWork, AddressOf StartBuild
                Worker.RunWorkerAsync()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker; each change to the form is handed to the form's thread.
    ''' </summary>
    Private Sub StartBuild(sender As Object, e As DoWorkEventArgs)
        Invoke(New MethodInvoker(Sub()
                                     KryptonButton1.Enabled = False
                                     Label2.Visible = True
                                     PB.Value = 0
                                     PB.Maximum = LV.CheckedItems.Count
                                     TopMost = True
                                 End Sub))
        Dim TotalSize As Integer
        ' Build resets TotalSize and accumulates the saved kilobytes through the ByRef argument.
        Build(TotalSize)
        Invoke(New MethodInvoker(Sub()
                                     TopMost = False
                                     KryptonLabel3.Text = Msg(2).Replace("{0}", TotalSize)
                                     MsgBox(Msg(2).Replace("{0}", TotalSize), MsgBoxStyle.Information, "Gartalin Registry Optimizer")
                                     ' Apply becomes available only after a build has completed.
                                     KryptonButton3.Enabled = True
                                     PB.Visible = False
                                     Cursor = Cursors.Default
                                     Label2.Visible = False
                                     KryptonButton1.Enabled = True
                                 End Sub))
    End Sub

    Private Sub Build(ByRef TotalSize As Integer)
        TotalSize = 0
        ' The checked items are copied on the form's thread, so unchecking items later in the loop
        ' does not alter the collection being enumerated.
        For Each li As ListViewItem In Invoke(New Func(Of Collections.ArrayList)(Function() New Collections.ArrayList(LV.CheckedItems)))
            Dim h As RegistryHive = CType(li.Tag, RegistryHive)
            Dim TempFile As String = h.Path & TempFileExt
            Invoke(New MethodInvoker(Sub() KryptonLabel3.Text = Msg(1).Replace("{0}", h.Path)))
            Try
                Dim Size As Long
                h.SaveKey(TempFile, Size)
                ' A copy that is not smaller is unchecked so apply skips it; its temporary file
                ' stays until the form closes.
                If Size >= h.Size Then
                    Invoke(New MethodInvoker(Sub() li.Checked = False))
                Else
                    ' For example, 10,485,760 bytes saved as 8,388,608 bytes adds 2048 KB.
                    TotalSize += Int((h.Size - Size) / 1024)
                    Invoke(New MethodInvoker(Sub()
                                                 ' Floating division here may show fractions, unlike
                                                 ' the truncated load values; with the numbers above,
                                                 ' Rate is 80.
                                                 li.SubItems(ListViewColumn.NewSize).Text = CStr(Size / 1024)
                                                 li.SubItems(ListViewColumn.Rate).Text = CStr(Math.Round(Size / h.Size * 100, 1))
                                             End Sub))
                End If
            Catch ex As Exception
                ' On failure the message goes to the Error column and the item is unchecked, so
                ' apply skips it.
                Invoke(New MethodInvoker(Sub()
                                             li.SubItems(ListViewColumn.Error).Text = ex.Message
                                             li.Checked = False
                                         End Sub))
            End Try
            ' Steps once per item, whether it failed or not.
            Invoke(New MethodInvoker(Sub() PB.PerformStep()))
        Next
    End Sub

    ''' <summary>
    ''' Runs on the form's thread and works only on items still checked after the build.
    ''' </summary>
    Private Sub Butok_Click(sender As Object, e As EventArgs) Handles KryptonButton3.Click
        If LV.CheckedItems.Count > 0 Then
            PB.Value = 0
            PB.Maximum = LV.CheckedItems.Count
            For Each li As ListViewItem In LV.CheckedItems
                Dim h As RegistryHive = CType(li.Tag, RegistryHive)
                Dim TempFile As String = h.Path & TempFileExt
                If IO.File.Exists(TempFile) Then
                    Dim BackupFile As String = h.Path & BackupFileExt
                    Try
                        ' Only a Win32Exception is written to the item's Error column.
                        h.ReplaceKey(TempFile, BackupFile)
                    Catch ex As Win32Exception
                        li.SubItems(ListViewColumn.Error).Text = ex.Message
                    End Try
                Else
                    ' Checked hives without a temporary file are skipped with a message.
                    MessageBox.Show(Msg(5).Replace("{0}", h.Path))
                End If
                PB.PerformStep()
            Next
            Dialog2.Show()
        End If
        ' Disabled whether or not anything was applied, so another build is needed before applying
        ' again.
        KryptonButton3.Enabled = False
    End Sub

    Private Sub KryptonLinkLabel1_LinkClicked(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("http://www.registry-tools.example")
    End Sub

    ''' <summary>
    ''' Cycles the label from one dot to four; any other text, including the initial one, resets it
    ''' to one dot.
    ''' </summary>
    Private Sub Timer1_Tick() Handles Timer1.Tick
        If Label2.Text = "Working, please wait." Then
            Label2.Text = "Working, please wait.."
        ElseIf Label2.Text = "Working, please wait.." Then
            Label2.Text = "Working, please wait..."
        ElseIf Label2.Text = "Working, please wait..." Then
            Label2.Text = "Working, please wait...."
        Else
            Label2.Text = "Working, please wait."
        End If
    End Sub
End Class
End Namespace
