' Main window of a registry hive tool built on the Krypton toolkit. It lists the hives returned by
' RegistryHive.GetRegistryHives and saves a copy of each with SaveKey as "<hive path>.tmp",
' keeping only copies smaller than the hive. On request it calls ReplaceKey with each kept copy
' and a ".bak" path, then restarts Windows. Control moves through three panels: RegInfo shows
' totals, KryptonButton1 starts Start_Build on a BackgroundWorker while AnalyzeReg shows progress,
' and Show_Build_Results switches to Results, where the same button runs Apply_New_Registry. The
' ListView LV is the shared state: row Tags hold hives, sub-items hold sizes in KB, and check
' marks pick the hives to replace. UI strings come from Languages\<name>.xml, so Load_Translation
' must fill the string arrays before they are read.
Imports ComponentFactory.Krypton.Toolkit

Namespace MzRegistryOptimizer
Public Class Main
    Inherits KryptonForm

    ''' <summary>
    ''' Values double as SubItems indices, because sub-item 0 is the row's own text (the hive name).
    ''' Load_Registry_Values adds sub-items in this exact order, and LV.Columns is indexed by the
    ''' same values, so reordering breaks both.
    ''' </summary>
    Private Enum ListViewColumn
        Name
        Path
        Size
        NewSize
        Rate
        [Error]
    End Enum

    ''' <summary>
    ''' Exceptions are not caught here; Form_Shown catches them and shows Dlgs(3).
    ''' </summary>
    Private Shared Sub SetPrivilege(ByVal privilege As String)
        Dim token As ProcessToken = ProcessToken.GetFromCurrentProcess
        token.Enable(privilege)
    End Sub

    ''' <summary>
    ''' Nothing until Form_Shown runs; the same objects are stored in each LV row's Tag.
    ''' </summary>
    Private RegistryHives() As RegistryHive
    ''' <summary>
    ''' Language file name without ".xml". It is read from the registry in Form_Load, changed from
    ''' the menu, and passed to the updater.
    ''' </summary>
    Public _Language_ As String


    ''' <summary>
    ''' The outer Try covers a close before Form_Shown has filled RegistryHives, as when a second
    ''' instance closes itself in Form_Load.
    ''' </summary>
    Private Sub CleanTempFiles()
        Try
            For Each RegistryHive As RegistryHive In RegistryHives
                Try
                    ' Each file has its own Try, so a locked or undeletable file does not stop the
                    ' loop over the rest.
                    If IO.File.Exists(RegistryHive.Path & TempFileExt) Then
                        IO.File.Delete(RegistryHive.Path & TempFileExt)
                    End If
                Catch
                End Try
            Next
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' There is no outer Try here, so this needs RegistryHives filled. Form_Shown calls it right
    ''' after GetRegistryHives, and Back_Click calls it only from the results view.
    ''' </summary>
    Private Sub CleanBackupFiles()
        For Each RegistryHive As RegistryHive In RegistryHives
            Try
                If IO.File.Exists(RegistryHive.Path & BackupFileExt) Then
                    IO.File.Delete(RegistryHive.Path & BackupFileExt)
                End If
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Appended to the full hive path, so a hive at P is copied to P.tmp and backed up to P.bak
    ''' beside it.
    ''' </summary>
    Private Const TempFileExt As String = ".tmp"
    Private Const BackupFileExt As String = ".bak"

    ''' <summary>
    ''' Shared by the language menu scan and Load_Translation; each Load replaces the previous
    ''' content. Setting XmlResolver to Nothing stops external resources from being resolved.
    ''' </summary>
    Private xmlDoc As New Xml.XmlDocument With {.XmlResolver = Nothing}
    ''' <summary>
    ''' These string arrays are used from index 1; index 0 is never set. Load_Translation fills them
    ''' from the language file.
    ''' </summary>
    Private cmds(2) As String
    Private RInf(3) As String
    Private anlzng(3) As String
    Private reslts(3) As String
    Private Dlgs(5) As String
    ''' <summary>
    ''' KB totals from the last Show_Build_Results; TotalSize is summed by Start_Build.
    ''' Change_Language reuses all three to rewrite the result labels.
    ''' </summary>
    Private oldsize As Integer
    Private nsize As Integer
    Private TotalSize As Integer

#Region " Form Events "

#Region " Form Actions "

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.ShowDialog()
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub


    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        LanguageToolStripMenuItem.DropDownItems.Clear()
        Try
            ' The list is rebuilt on every opening; a file that fails to load is left out and the
            ' scan goes on with the rest.
            For Each File As String In My.Computer.FileSystem.GetFiles(System.Windows.Forms.Application.StartupPath & "\Languages", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.xml")
                Try
                    xmlDoc.Load(File)
                    ' A file is listed only if it holds exactly one
                    ' MzUltimateTools/MzRegistryOptimizer node. The menu caption is the bare file
                    ' name, which Change_Language passes back to Load_Translation to rebuild the
                    ' path.
                    If xmlDoc.SelectNodes("MzUltimateTools/MzRegistryOptimizer").Count = 1 Then LanguageToolStripMenuItem.DropDownItems.Add(My.Computer.FileSystem.GetFileInfo(File).Name.Replace(".xml", ""))
                Catch
                End Try
            Next
        Catch
        End Try
        'Theme
        Try : Check_Theme() : Catch : End Try
        'Language
        Try
            ' Marks the entry whose caption equals the current language; nothing is marked if none
            ' matches.
            For Each lang As ToolStripMenuItem In LanguageToolStripMenuItem.DropDownItems
                If lang.Text = _Language_ Then lang.Checked = True : Exit For
            Next
        Catch
        End Try
    End Sub

    Private Sub Change_Language(ByVal sender As System.Windows.Forms.ToolStripMenuItem, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles LanguageToolStripMenuItem.DropDownItemClicked
        ' Steps run in order: the choice is persisted, then the strings are reloaded, then the
        ' labels are rebuilt. This lets the results view change language without running the
        ' analysis again.
        _Language_ = e.ClickedItem.Text
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools", "MzRegistryOptimizer_Language", e.ClickedItem.Text)
        Load_Translation(e.ClickedItem.Text)
        Update_RegInfo_Values()
        LcurSize.Text = reslts(1) & " " & oldsize & " KB"
        LNewSize.Text = reslts(2) & " " & nsize & " KB"
        LReduced.Text = reslts(3) & " " & Math.Round((TotalSize / oldsize) * 100, 1) & "% (" & TotalSize & " KB)"
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' Wait is True, so the form is blocked until the updater exits. Product name, version and
        ' language are each passed with a leading "-".
        Shell(Application.StartupPath & "\MzUltimateToolsUpdater.exe -" & Application.ProductName & " -" & Application.ProductVersion & " -" & _Language_, AppWinStyle.Hide, True)
    End Sub

    Private Sub Change_Theme(ByVal sender As ToolStripMenuItem, ByVal e As ToolStripItemClickedEventArgs) Handles ThemeToolStripMenuItem.DropDownItemClicked
        ' The clicked item's caption is stored as is. Load_Theme compares it to fixed strings, so
        ' a caption that matches none of them falls back to Office 2010 Blue.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools", "MzRegistryOptimizer_Theme", e.ClickedItem.Text)
        Load_Theme()
    End Sub

    Private Sub Check_Theme()
        ' Every item is cleared first so that at most one ends up checked. If the current palette
        ' matches none of the tests, all stay unchecked.
        Office2010BlueToolStripMenuItem.Checked = False
        Office2010BlackToolStripMenuItem.Checked = False
        Office2010SilverToolStripMenuItem.Checked = False
        Office2007BlueToolStripMenuItem.Checked = False
        Office2007BlackToolStripMenuItem.Checked = False
        Office2007SilverToolStripMenuItem.Checked = False
        SparkleToolStripMenuItem.Checked = False
        SparkleOrangeToolStripMenuItem.Checked = False
        SparklePurpleToolStripMenuItem.Checked = False
        Office2003ToolStripMenuItem.Checked = False
        ProfessionalSystemToolStripMenuItem.Checked = False
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Blue Then Office2010BlueToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Black Then Office2010BlackToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Silver Then Office2010SilverToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2007Blue Then Office2007BlueToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2007Black Then Office2007BlackToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2007Silver Then Office2007SilverToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.ProfessionalSystem Then ProfessionalSystemToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.SparkleBlue Then SparkleToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.SparkleOrange Then SparkleOrangeToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.SparklePurple Then SparklePurpleToolStripMenuItem.Checked = True : Exit Sub
        If KryptonManager1.GlobalPaletteMode = PaletteModeManager.ProfessionalOffice2003 Then Office2003ToolStripMenuItem.Checked = True : Exit Sub
    End Sub

#End Region

#Region " Form Startup Sub & Function "

    Private Sub Form_Load() Handles MyBase.Load
        Process.GetCurrentProcess.PriorityBoostEnabled = True
        ' The count includes this process, so more than one means another copy is running and this
        ' one closes before loading anything.
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then Me.Close() : Exit Sub

        AnalyzeReg.Visible = False
        RegInfo.Visible = True
        Results.Visible = False
        RegDets.Visible = False

        ' The theme is applied before the translation and before the form is first shown.
        Load_Theme()

        _Language_ = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools", "MzRegistryOptimizer_Language", "English")
        ' Must precede the -optok check, whose message uses Dlgs(4).
        Load_Translation(_Language_)

        Dim cmd As String = Command()
        ' This argument comes from the RunOnce entry written in Action_Clicked; that start only
        ' reports success and closes.
        If cmd = "-optok" Then
            Me.Hide()
            KryptonMessageBox.Show(Dlgs(4), "Gartalin Registry Optimizer", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If


    End Sub

    Private Sub Form_Shown() Handles MyBase.Shown
        Try
            SetPrivilege("SeRestorePrivilege")
            SetPrivilege("SeBackupPrivilege")
        Catch ex As Exception
            KryptonMessageBox.Show(Dlgs(3), "Gartalin Registry Optimizer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' DoEvents lets the form paint before the hives are enumerated.
        Application.DoEvents()
        ' The order is required: both CleanBackupFiles and Load_Registry_Values loop over
        ' RegistryHives. CleanBackupFiles also removes .bak files left by an apply in an earlier
        ' run.
        RegistryHives = RegistryHive.GetRegistryHives()
        CleanBackupFiles()
        Load_Registry_Values()
        Update_RegInfo_Values()
    End Sub

    Private Sub Form_Close() Handles MyBase.FormClosing
        CleanTempFiles()
    End Sub

#End Region

#Region " Form Control Load Subs "


    Public Sub Update_RegInfo_Values()
        Dim size As Integer = 0
        Dim lastopt As String
        For Each Item As ListViewItem In LV.Items
            ' The Size column holds KB as text and is converted while summing. Example: rows of
            ' 30720 and 2048 KB give 32768 KB, shown as 32 MB; 33000 KB gives Int(32.2) = 32 MB.
            size += Item.SubItems(ListViewColumn.Size).Text
        Next
        lastopt = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools\MzRegistryOptimizer", "LastOptimized", "Never")
        ' GetValue returns "Never" when the value is absent; a missing key, an empty value or "0"
        ' is shown as "-".
        If lastopt Is Nothing Or lastopt = "" Or lastopt = "0" Then lastopt = "-"
        RegSize.Text = RInf(1) & " " & Int(size / 1024) & " MB"
        RegEntries.Text = RInf(2) & " " & LV.Items.Count
        LastOptimized.Text = RInf(3) & " " & lastopt
        ' Back stays disabled on the info view and is enabled again only once an analysis
        ' finishes; a language change on the results view keeps it.
        KryptonButton3.Enabled = Results.Visible
    End Sub

    Private Sub Load_Registry_Values()
        For Each RegistryHive As RegistryHive In RegistryHives
            Dim item As ListViewItem = LV.Items.Add(RegistryHive.Name)
            item.SubItems.Add(RegistryHive.Path)
            item.Checked = RegistryHive.Exists
            ' Size is divided by 1024 with integer division, so these columns hold whole KB.
            ' NewSize starts equal to Size and Rate starts at 100, so a row that is skipped later
            ' keeps "no change".
            item.SubItems.Add(RegistryHive.Size \ 1024)
            If Not RegistryHive.Exists Then item.ForeColor = Color.Red
            item.SubItems.Add(RegistryHive.Size \ 1024)
            item.SubItems.Add(100)
            item.SubItems.Add("")
            item.Tag = RegistryHive
        Next
    End Sub

#End Region

#Region " Form Buttons Actions, Visibility, etc.. "

    Private Sub Action_Clicked() Handles KryptonButton1.Click
        If RegInfo.Visible = True Then
            If KryptonMessageBox.Show(Dlgs(1), Me.Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Every row is checked before analysis, including hives marked missing at load.
            ' Start_Build then unchecks the rows that are not worth replacing.
            For Each Item As ListViewItem In LV.Items : Item.Checked = True : Next
            ' Maximum is one above the row count and the bar starts at 1. With a step of 1, the
            ' bar fills exactly when every row has stepped once.
            PB.Maximum = LV.Items.Count + 1
            PB.Value = 1
            Application.DoEvents()
            AnalyzeReg.Visible = True
            RegInfo.Visible = False
            Results.Visible = False
            RegDets.Visible = False
            KryptonButton1.Enabled = False
            KryptonButton3.Enabled = False
            KryptonPanel3.Enabled = False
            Me.UseWaitCursor = True
            Me.TopMost = True
            ' The button now shows the apply caption, though it stays disabled until
            ' Show_Build_Results enables it.
            KryptonButton1.Text = cmds(2)
            ' The worker starts once the analyzing panel is up, so that a quick analysis does not
            ' have its results panel hidden again by the lines above.
            Dim BW As New System.ComponentModel.BackgroundWorker
            AddHandler BW.DoWork, AddressOf Start_Build
            BW.RunWorkerAsync()
            Application.DoEvents()
            Exit Sub
        End If
        If Results.Visible = True Then
            ' Hives are handed to ReplaceKey before the question, so choosing Cancel skips only
            ' the restart, not the replacement.
            Apply_New_Registry()
            If KryptonMessageBox.Show(Dlgs(2), Me.Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                ' The -optok argument makes the next start show the success message and close, as
                ' handled in Form_Load. Both values are written before the restart starts, and the
                ' path is quoted for a folder with spaces.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\RunOnce", "MzRegistryOptimizer", """" & Application.StartupPath & "\MzRegistryOptimizer.exe"" -optok")
                ' GMT time as text; Update_RegInfo_Values shows it as the last optimization.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools\MzRegistryOptimizer", "LastOptimized", My.Computer.Clock.GmtTime.ToString)
                ' "-r -t 0" restarts the machine with no delay.
                Shell(Environment.SystemDirectory & "\shutdown.exe -r -t 0", AppWinStyle.Hide)
            Else
                ' The .bak files stay on disk until CleanBackupFiles runs at the next start.
                Application.Exit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the BackgroundWorker; each change to the form is handed to the form's thread.
    ''' </summary>
    Private Sub Start_Build()
        TotalSize = 0
        ' LV.Items belongs to the form's thread, so it is copied into an ArrayList there and the
        ' worker loops over that snapshot.
        For Each Item As ListViewItem In Invoke(New Func(Of Collections.ArrayList)(Function() New Collections.ArrayList(LV.Items)))
            Dim RegistryHive = DirectCast(Item.Tag, RegistryHive)
            Dim TempPath As String = RegistryHive.Path & TempFileExt
            Invoke(New MethodInvoker(Sub()
                                         Lanalyzing.Text = anlzng(1) & " " & Item.Text
                                         Lpath.Text = anlzng(2) & " " & Item.SubItems(ListViewColumn.Path).Text
                                         LSize.Text = anlzng(3) & " " & Item.SubItems(ListViewColumn.Size).Text & " KB"
                                     End Sub))
            Try
                Dim nsize As Long = 0
                ' The code treats nsize after this call as the byte size of the saved copy.
                ' Example: a 41943040-byte hive saved as 37748736 bytes.
                RegistryHive.SaveKey(TempPath, nsize)
                ' A copy that is not smaller gets its row unchecked, so Apply_New_Registry ignores
                ' it. Its .tmp stays until CleanTempFiles, and its NewSize and Rate keep their
                ' initial values.
                If nsize >= RegistryHive.Size Then Invoke(New MethodInvoker(Sub() Item.Checked = False)) : GoTo SkipItem
                ' With the example above, (41943040 - 37748736) / 1024 adds 4096 KB.
                TotalSize += Int((RegistryHive.Size - nsize) / 1024)
                Invoke(New MethodInvoker(Sub()
                                             ' "/" gives a Double, so NewSize may be fractional.
                                             ' In the example it is 36864, and Rate is
                                             ' Round(37748736 / 41943040 * 100, 1) = 90.
                                             Item.SubItems(ListViewColumn.NewSize).Text = nsize / 1024
                                             Item.SubItems(ListViewColumn.Rate).Text = Math.Round((nsize / RegistryHive.Size) * 100, 1)
                                         End Sub))
            Catch ex As Exception
                Invoke(New MethodInvoker(Sub()
                                             ' A failed save shows its message in the Error column
                                             ' and unchecks the row, so that hive is not replaced.
                                             Item.SubItems(ListViewColumn.Error).Text = ex.Message
                                             Item.Checked = False
                                         End Sub))
            End Try
SkipItem:
            ' Every row steps the bar, including skipped and failed ones, so the bar always
            ' reaches the end.
            Invoke(New MethodInvoker(Sub() PB.PerformStep()))
        Next
        ' The results are switched in on the form's thread once every row is done.
        Invoke(New MethodInvoker(AddressOf Show_Build_Results))
    End Sub

    Private Sub Show_Build_Results()
        AnalyzeReg.Visible = False
        RegInfo.Visible = False
        Results.Visible = True
        KryptonButton1.Enabled = True
        KryptonButton3.Enabled = True
        KryptonPanel3.Enabled = True
        Me.UseWaitCursor = False
        Me.TopMost = False
        oldsize = 0
        nsize = 0
        For Each Item As ListViewItem In LV.Items
            ' Skipped rows still hold NewSize equal to Size, so they add the same amount to both
            ' totals.
            oldsize += Item.SubItems(ListViewColumn.Size).Text
            nsize += Item.SubItems(ListViewColumn.NewSize).Text
        Next
        Application.DoEvents()
        LcurSize.Text = reslts(1) & " " & oldsize & " KB"
        LNewSize.Text = reslts(2) & " " & nsize & " KB"
        ' Example: TotalSize 4096 and oldsize 40960 give 10% (4096 KB).
        LReduced.Text = reslts(3) & " " & Math.Round((TotalSize / oldsize) * 100, 1) & "% (" & TotalSize & " KB)"
        ' The second bar shows the share that remains: 100 - 10 gives 90.
        PB2.Value = Int(100 - Math.Round((TotalSize / oldsize) * 100, 1))
    End Sub

    Private Sub Apply_New_Registry()
        ' Only rows still checked after Start_Build are replaced, and a row whose .tmp is gone is
        ' passed over.
        For Each Item As ListViewItem In LV.CheckedItems
            Dim RegistryHive = DirectCast(Item.Tag, RegistryHive)
            Dim TempPath As String = RegistryHive.Path & TempFileExt
            If Not IO.File.Exists(TempPath) Then Continue For
            Dim BackupPath As String = RegistryHive.Path & BackupFileExt
            Try
                ' Only a Win32Exception is caught and written to the Error column; other exception
                ' types leave this method.
                RegistryHive.ReplaceKey(TempPath, BackupPath)
            Catch ex As System.ComponentModel.Win32Exception
                Item.SubItems(ListViewColumn.Error).Text = ex.Message
            End Try
        Next
    End Sub

    Private Sub Back_Click() Handles KryptonButton3.Click
        ' Back acts only on the results view. It deletes this round's .bak and .tmp files and
        ' returns to the info view with the run caption.
        If Results.Visible = True Then
            CleanBackupFiles()
            CleanTempFiles()
            Update_RegInfo_Values()
            AnalyzeReg.Visible = False
            RegInfo.Visible = True
            Results.Visible = False
            RegDets.Visible = False
            KryptonButton1.Enabled = True
            KryptonButton3.Enabled = False
            KryptonButton1.Text = cmds(1)
            Exit Sub
        End If
    End Sub

    Private Sub Show_Options() Handles KryptonButton2.Click
        ContextMenuStrip1.Show(KryptonButton2, 0, 0)
    End Sub

    Private Sub Show_Details_Dialog() Handles KryptonButton4.Click
        RegDets.Visible = True
        KryptonPanel3.Enabled = False
        RegDets.BringToFront()
        ' Before any analysis, the NewSize and Rate columns are hidden with zero width; on the
        ' results view they are sized to their headers.
        If Not Results.Visible Then LV.Columns(ListViewColumn.NewSize).Width = 0 : LV.Columns(ListViewColumn.Rate).Width = 0 : Exit Sub
        LV.Columns(ListViewColumn.NewSize).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        LV.Columns(ListViewColumn.Rate).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub Show_More_Details() Handles KryptonButton5.Click
        RegDets.Visible = True
        KryptonPanel3.Enabled = False
        RegDets.BringToFront()
        ' Same steps as Show_Details_Dialog, reached from the results panel's button.
        If Not Results.Visible Then LV.Columns(ListViewColumn.NewSize).Width = 0 : LV.Columns(ListViewColumn.Rate).Width = 0 : Exit Sub
        LV.Columns(ListViewColumn.NewSize).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
        LV.Columns(ListViewColumn.Rate).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub Hide_Registry_Details() Handles KryptonButton6.Click
        RegDets.Visible = False
        KryptonPanel3.Enabled = True
    End Sub

    Private Sub Show_About() Handles KryptonLinkLabel1.LinkClicked
        About.ShowDialog()
    End Sub

#End Region

#End Region

#Region " Form Language & Theme Select "

    Private Sub Load_Theme()
        Dim _theme_ As String
        ' The default applies when nothing is stored. The strings below must match the theme menu
        ' captions exactly.
        _theme_ = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools", "MzRegistryOptimizer_Theme", "Office 2010 - Blue")
        If _theme_ = "Office 2007 - Blue" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2007Blue : Exit Sub
        If _theme_ = "Office 2007 - Silver" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2007Silver : Exit Sub
        If _theme_ = "Office 2007 - Black" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2007Black : Exit Sub
        If _theme_ = "Office 2010 - Blue" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Blue : Exit Sub
        If _theme_ = "Office 2010 - Silver" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Silver : Exit Sub
        If _theme_ = "Office 2010 - Black" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Black : Exit Sub
        If _theme_ = "Sparkle - Blue" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.SparkleBlue : Exit Sub
        If _theme_ = "Sparkle - Orange" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.SparkleOrange : Exit Sub
        If _theme_ = "Sparkle - Purple" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.SparklePurple : Exit Sub
        If _theme_ = "Professional - Office 2003" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.ProfessionalOffice2003 : Exit Sub
        If _theme_ = "Professional - System" Then KryptonManager1.GlobalPaletteMode = PaletteModeManager.ProfessionalSystem : Exit Sub
        ' Any stored text not matched above falls back to Office 2010 Blue.
        KryptonManager1.GlobalPaletteMode = PaletteModeManager.Office2010Blue
    End Sub

    Private Sub Load_Translation(ByVal Language)
        ' Attempts counts failures. The first failure warns and switches to English, a second
        ' failure retries silently, and on the third pass (Attempts = 2) the fatal message closes
        ' the form.
        Dim Attempts As Integer = 0
attempt:
        Try
            If Attempts = 2 Then KryptonMessageBox.Show("Fatal error while loading language file (" & Language & ")", "Gartalin Registry Optimizer", MessageBoxButtons.OK, MessageBoxIcon.Error) : Me.Close() : Exit Sub
            ' A missing or empty name becomes English before the path is built.
            If Language = "" Or Language Is Nothing Then Language = "English"
            Dim LanguageFile As String = System.Windows.Forms.Application.StartupPath & "\Languages\" & Language & ".xml"
            xmlDoc.Load(LanguageFile)
            ' Every matching node is applied in turn, so with several nodes the last one wins.
            For Each node As Xml.XmlNode In xmlDoc.SelectNodes("MzUltimateTools/MzRegistryOptimizer")
                ' Item returns Nothing for a missing element, so InnerText throws. The Catch then
                ' treats an incomplete file like an unreadable one.
                KryptonWrapLabel1.Text = node.Item("l1").InnerText & node.Item("l2").InnerText & node.Item("l3").InnerText & node.Item("l4").InnerText
                KryptonGroupBox1.Values.Heading = node.Item("reginfo").InnerText
                RInf(1) = node.Item("totalsize").InnerText
                RInf(2) = node.Item("ten").InnerText
                RInf(3) = node.Item("last").InnerText
                KryptonButton4.Text = node.Item("dets").InnerText
                ' The button caption follows the current panel, so a language change on the
                ' results view keeps the apply caption.
                If Results.Visible Then KryptonButton1.Text = node.Item("apply").InnerText Else KryptonButton1.Text = node.Item("run").InnerText
                cmds(1) = node.Item("run").InnerText
                cmds(2) = node.Item("apply").InnerText
                KryptonButton3.Text = node.Item("bk").InnerText
                KryptonButton2.Text = node.Item("optns").InnerText
                KryptonLinkLabel1.Text = node.Item("about").InnerText
                KryptonHeader1.Values.Heading = node.Item("wait").InnerText
                KryptonHeader1.Values.Description = node.Item("anreg").InnerText
                anlzng(1) = node.Item("alz").InnerText
                anlzng(2) = node.Item("path").InnerText
                anlzng(3) = node.Item("curen").InnerText
                KryptonLabel9.Text = node.Item("totalp").InnerText
                KryptonHeader2.Values.Heading = node.Item("done").InnerText
                reslts(1) = node.Item("cs").InnerText
                reslts(2) = node.Item("ns").InnerText
                reslts(3) = node.Item("tr").InnerText
                KryptonButton5.Text = node.Item("view").InnerText
                KryptonLabel13.Text = node.Item("rem").InnerText
                LV.Columns(ListViewColumn.Name).Text = node.Item("na").InnerText
                LV.Columns(ListViewColumn.Path).Text = node.Item("paths").InnerText
                LV.Columns(ListViewColumn.Size).Text = node.Item("cskb").InnerText
                LV.Columns(ListViewColumn.NewSize).Text = node.Item("nskb").InnerText
                LV.Columns(ListViewColumn.Rate).Text = node.Item("rate").InnerText
                KryptonButton6.Text = node.Item("close").InnerText
                LanguageToolStripMenuItem.Text = node.Item("lan").InnerText
                ThemeToolStripMenuItem.Text = node.Item("theme").InnerText
                CheckForUpdatesToolStripMenuItem.Text = node.Item("check").InnerText
                AboutToolStripMenuItem.Text = node.Item("about").InnerText
                ExitToolStripMenuItem.Text = node.Item("exit").InnerText
                Dlgs(1) = node.Item("pclose").InnerText
                Dlgs(2) = node.Item("restart").InnerText
                Dlgs(3) = node.Item("priv").InnerText
                Dlgs(4) = node.Item("newok").InnerText
            Next
        Catch
            ' The warning appears only on the first failure; Language is then forced to English
            ' and the load starts again.
            If Attempts = 0 Then KryptonMessageBox.Show("An error has occurred, while loading the language file. The default language file (English) will be loaded.", "Gartalin Registry Optimizer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Language = "English"
            Attempts += 1
            GoTo attempt
        End Try
    End Sub

#End Region

End Class
End Namespace
