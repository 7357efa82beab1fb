Imports System.ComponentModel
Imports System.Reflection
Imports Microsoft.Win32
Imports MzRegistryOptimizer

''' <summary>
''' The jobs of the program, each as a user starts it, on the stand-in machine.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' The program's user settings key; Machine.Make deletes it before each test, so theme,
    ''' language and LastOptimized start unset unless a test writes them here.
    ''' </summary>
    Private Const Settings As String = "HKEY_CURRENT_USER\Software\Gartalin Ultimate Tools"
    ''' <summary>
    ''' The -optok test matches the window title anchored at both ends, so this must equal the whole
    ''' title.
    ''' </summary>
    Private Const Caption As String = "Gartalin Registry Optimizer"

    Private Shared ReadOnly Config As String = Path.Combine(Machine.Folder, "Windows/System32/config")
    ''' <summary>
    ''' Read from the program's assembly, not the tests', so the About and updater texts the tests
    ''' expect follow the program's own informational version.
    ''' </summary>
    Private Shared ReadOnly ProgramVersion As String = GetType(Main).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion

    ''' <summary>
    ''' Clicks an item of a drop-down menu as the user does, which the menu hands to its handler.
    ''' </summary>
    Private Shared Sub Pick(ByVal menu As ToolStripMenuItem, ByVal text As String)
        ' Single fails the test if no item, or more than one, carries the text, so a menu listing
        ' a name twice is caught here too.
        menu.DropDownItems.Cast(Of ToolStripItem)().Single(Function(item) item.Text = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the Options menu, which lists the languages and checks the theme and language.
    ''' </summary>
    Private Shared Sub OpenOptions(ByVal form As Main)
        ' The strip is shown at the Options button so its items are filled and checked as when the
        ' user opens it, then closed at once so no drop-down stays up for the next step.
        form.ContextMenuStrip1.Show(form.KryptonButton2, 0, 0)
        form.ContextMenuStrip1.Close()
    End Sub

    Private Shared Function Checked(ByVal menu As ToolStripMenuItem) As String()
        ' OfType keeps only menu items, so separators are skipped; the texts come back in menu
        ' order.
        Return menu.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(item) item.Checked).Select(Function(item) item.Text).ToArray()
    End Function

    <Fact>
    Public Sub Start_EnablesThePrivilegesFillsTheInfoAndDeletesLeftoverBackups()
        Machine.Make()
        ' Stands for a backup that an earlier run left beside SAM; the start must remove it.
        File.WriteAllText(Hive("SAM") & ".bak", "left over")
        ' Stored "0" means never optimized, and the label must show "-" for it.
        Registry.SetValue(Settings & "\MzRegistryOptimizer", "LastOptimized", "0")
        Run(Sub()
                ' A Boxes with no answers closes any modal window but still records it, so an
                ' empty Shown proves the start opened none while privileges are granted.
                Using boxes As New Boxes(), form As Main = OpenMain()
                    Assert.Empty(boxes.Shown)
                    ' The six hive files are 4096+3072+256+256+512+1024 = 9216 KB, shown as 9 MB.
                    Assert.Equal("Current Registry Size: 9 MB", form.RegSize.Text)
                    ' Matches the rows of the details list: the eight HiveList values less
                    ' HARDWARE, so the six files plus BCD00000000.
                    Assert.Equal("Total Registry Entries: 7", form.RegEntries.Text)
                    Assert.Equal("Last Date Optimized: -", form.LastOptimized.Text)
                    Assert.False(File.Exists(Hive("SAM") & ".bak"))
                End Using
                ' A stored date is shown exactly as stored; it is written after the first window
                ' is disposed, so the second start reads it.
                Registry.SetValue(Settings & "\MzRegistryOptimizer", "LastOptimized", "12/15/2026 16:43:57")
                Using form As Main = OpenMain()
                    Assert.Equal("Last Date Optimized: 12/15/2026 16:43:57", form.LastOptimized.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Details_ListTheHivesOfTheHiveListAndClose()
        Machine.Make()
        Run(Sub()
                Using form As Main = OpenMain()
                    form.KryptonButton4.PerformClick()
                    Assert.True(form.RegDets.Visible)
                    ' HARDWARE, whose data are empty, is left out.
                    Assert.Equal(7, form.LV.Items.Count)
                    Assert.DoesNotContain(form.LV.Items.Cast(Of ListViewItem)(), Function(item) item.Text.EndsWith("HARDWARE"))
                    Dim system As ListViewItem = Row(form, "SYSTEM")
                    ' The path column holds the hive file with backslashes but without the
                    ' \Device\HarddiskVolume1 prefix MakeMachine wrote into the HiveList; the size
                    ' column is in KB.
                    Assert.Equal({"\REGISTRY\MACHINE\SYSTEM", Hive("SYSTEM").Replace("/", "\"), "4096"},
                                 {system.Text, system.SubItems(1).Text, system.SubItems(2).Text})
                    Assert.True(system.Checked)
                    ' BCD00000000 points at Boot/BCD, which MakeMachine never writes, so its row
                    ' is red and left unchecked.
                    Dim missing As ListViewItem = Row(form, "BCD00000000")
                    Assert.Equal(Drawing.Color.Red, missing.ForeColor)
                    Assert.False(missing.Checked)
                    ' Columns 3 and 4 hold the new size and its share; before any analysis they
                    ' have width 0, and the analyze test checks they widen.
                    Assert.Equal({0, 0}, {form.LV.Columns(3).Width, form.LV.Columns(4).Width})
                    form.KryptonButton6.PerformClick()
                    Assert.False(form.RegDets.Visible)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Analyze_SavesEachHiveAndShowsTheReduction()
        Machine.Make()
        ' Saving refuses an existing file, so a copy left over must go first.
        File.WriteAllText(Hive("SYSTEM") & ".tmp", "left over")
        Run(Sub()
                ' "Cancel" answers the box the first click raises, "OK" the one during Analyze;
                ' after Cancel the info panel stays and the leftover copy is untouched.
                Using boxes As New Boxes("Cancel", "OK"), form As Main = OpenMain()
                    form.KryptonButton1.PerformClick()
                    Assert.True(form.RegInfo.Visible)
                    Assert.Equal("left over", File.ReadAllText(Hive("SYSTEM") & ".tmp"))

                    Analyze(form)
                    ' Expected sizes are each hive less the NUL blocks WriteHive spread in,
                    ' floor(size × free% / 100): SYSTEM 4096−1024 = 3072 KB = 3145728 bytes,
                    ' SECURITY 0% keeps 256 KB, NTUSER.DAT 1024−307 = 717 KB = 734208 bytes.
                    Assert.Equal({3145728L, 262144L, 734208L}, {Size(Hive("SYSTEM") & ".tmp"), Size(Hive("SECURITY") & ".tmp"), Size(Hive("NTUSER.DAT") & ".tmp")})
                    Assert.Equal("Current Registry Size: 9216 KB", form.LcurSize.Text)
                    ' Same rule for all six: 3072+1844+231+256+410+717 = 6530 KB, from 9216 KB, so
                    ' 2686 KB less.
                    Assert.Equal("New Registry Size: 6530 KB", form.LNewSize.Text)
                    ' 2686/9216 = 0.29145, rounded to 29.1; building the number the same way keeps
                    ' the current culture's decimal separator on both sides.
                    Assert.Equal("Registry Reduced Totally: " & Math.Round(2686 / 9216 * 100, 1) & "% (2686 KB)", form.LReduced.Text)
                    Assert.Equal(70, form.PB2.Value)

                    Dim system As ListViewItem = Row(form, "SYSTEM"), sam As ListViewItem = Row(form, "SAM")
                    ' SYSTEM: 3072 KB new, 75 being 3072/4096 in percent, and an empty error
                    ' column.
                    Assert.Equal({"3072", "75", ""}, {system.SubItems(3).Text, system.SubItems(4).Text, system.SubItems(5).Text})
                    ' SAM: 256 KB less floor(25.6) = 25 NUL blocks gives 231 KB; 231/256 = 90.23,
                    ' so 90.2, through CStr for the culture's separator.
                    Assert.Equal({"231", CStr(90.2)}, {sam.SubItems(3).Text, sam.SubItems(4).Text})
                    Assert.True(system.Checked)
                    ' A hive that did not shrink and one that failed are unchecked.
                    Dim security As ListViewItem = Row(form, "SECURITY"), missing As ListViewItem = Row(form, "BCD00000000")
                    ' SECURITY had no free share, so its copy is as large as the file: 256 KB,
                    ' 100.
                    Assert.Equal({"256", "100"}, {security.SubItems(3).Text, security.SubItems(4).Text})
                    Assert.False(security.Checked)
                    ' Win32 error 2 is file not found: Boot/BCD does not exist, and the row
                    ' carries that system message.
                    Assert.Equal(New Win32Exception(2).Message, missing.SubItems(5).Text)
                    Assert.False(missing.Checked)

                    form.KryptonButton5.PerformClick()
                    ' After analysis the details show the new-size columns with a width.
                    Assert.True(form.RegDets.Visible AndAlso form.LV.Columns(3).Width > 0 AndAlso form.LV.Columns(4).Width > 0)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Back_DeletesTheCopiesAndShowsTheInfoAgain()
        Machine.Make()
        Run(Sub()
                Using boxes As New Boxes("OK"), form As Main = OpenMain()
                    Analyze(form)
                    ' Written after the analysis, so the check below shows Back removes backups as
                    ' well as the copies.
                    File.WriteAllText(Hive("SAM") & ".bak", "left over")
                    form.KryptonButton3.PerformClick()
                    Assert.True(form.RegInfo.Visible)
                    Assert.False(form.Results.Visible)
                    Assert.Empty(Directory.GetFiles(Machine.Folder, "*.tmp", SearchOption.AllDirectories))
                    Assert.Empty(Directory.GetFiles(Machine.Folder, "*.bak", SearchOption.AllDirectories))
                    ' After analysis the same button reads Apply New Registry, as the language
                    ' test shows; Back must restore the first text.
                    Assert.Equal("Analyze Registry", form.KryptonButton1.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Apply_SwapsTheCopiesInAndRestartsOnOkOrExitsOnCancel()
        Machine.Make()
        Run(Sub()
                ' The first OK answers the analysis, the second the restart question, which is
                ' therefore Shown(1).
                Using boxes As New Boxes("OK", "OK"), form As Main = OpenMain()
                    Analyze(form)
                    form.KryptonButton1.PerformClick()
                    ' SYSTEM now holds the 3072 KB copy and SYSTEM.bak the 4096 KB original.
                    Assert.Equal({3145728L, 4194304L}, {Size(Hive("SYSTEM")), Size(Hive("SYSTEM") & ".bak")})
                    Assert.False(File.Exists(Hive("SYSTEM") & ".tmp"))
                    ' The unchecked hive keeps its file.
                    Assert.True(File.Exists(Hive("SECURITY") & ".tmp"))
                    Assert.False(File.Exists(Hive("SECURITY") & ".bak"))
                    Assert.Contains("Do you wish to restart your computer now?", boxes.Shown(1))
                    Dim restarts As String = Path.Combine(Machine.Folder, "shutdown.log")
                    ' The restart runs shutdown.exe from the machine's system folder in another
                    ' process, which appends a line ending in LF; waiting for the LF avoids
                    ' reading a half-written line.
                    WaitUntil(Function() File.Exists(restarts) AndAlso File.ReadAllText(restarts).EndsWith(vbLf))
                    Assert.EndsWith("shutdown -r -t 0: restart requested", File.ReadAllText(restarts).Trim())
                    ' The RunOnce entry starts the program with -optok at the next logon, the path
                    ' the OptOk test drives.
                    Assert.Equal("""" & Application.StartupPath & "\MzRegistryOptimizer.exe"" -optok",
                                 Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\RunOnce", "MzRegistryOptimizer", Nothing))
                    Assert.NotNull(Registry.GetValue(Settings & "\MzRegistryOptimizer", "LastOptimized", Nothing))
                End Using
            End Sub)

        ' A fresh machine, since the first half swapped the hives and left a log.
        Machine.Make()
        Run(Sub()
                ' Cancel on the restart question ends the program through Application.Exit, so the
                ' form disposes without a Close here.
                Using boxes As New Boxes("OK", "Cancel"), form As Main = OpenMain()
                    Analyze(form)
                    form.KryptonButton1.PerformClick()
                    WaitUntil(Function() form.IsDisposed)
                    ' The swap happens before the question, so the backup exists though nothing
                    ' restarts.
                    Assert.True(File.Exists(Hive("SYSTEM") & ".bak"))
                    Assert.False(File.Exists(Path.Combine(Machine.Folder, "shutdown.log")))
                    Assert.Null(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\RunOnce", "MzRegistryOptimizer", Nothing))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OptOk_ShowsTheSuccessMessageAndCloses()
        Machine.Make()
        File.WriteAllText(Hive("SAM") & ".bak", "left over")
        ' The program runs in its own process, so its message box is found and answered through
        ' the X display with xdotool instead of Boxes.
        Using program As Process = Machine.Start("-optok")
            Try
                ' --sync makes xdotool wait until a visible window titled exactly the caption
                ' appears.
                Assert.Equal(0, Xdotool("search --sync --onlyvisible --name ""^" & Caption & "$"""))
                ' Still running after a second shows the message waits for an answer.
                Threading.Thread.Sleep(1000)
                Assert.False(program.HasExited)
                ' Return presses the message box's default button.
                Assert.Equal(0, Xdotool("key Return"))
                Assert.True(program.WaitForExit(30000))
                Assert.Equal(0, program.ExitCode)
            Finally
                ' Kill only a program that has not ended, so a failed assert leaves no window
                ' behind.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
        ' It closes before the start that deletes leftover backups.
        Assert.True(File.Exists(Hive("SAM") & ".bak"))
    End Sub

    Private Shared Function Xdotool(ByVal arguments As String) As Integer
        ' timeout ends xdotool after 60 s, so a search that never matches fails the test instead
        ' of hanging it; stdout is read to the end before WaitForExit so a full pipe cannot block
        ' the tool.
        Using tool As Process = Process.Start(New ProcessStartInfo("timeout", "60 xdotool " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return tool.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub Language_ListsTheFilesAndChangesEveryText()
        Machine.Make()
        Dim languages As String = Path.Combine(Machine.App, "Languages")
        Dim german As New Xml.XmlDocument()
        ' The copy keeps every element of English.xml and only prefixes its texts with "DE ", so
        ' any text taken from the file shows the prefix.
        german.Load(Path.Combine(languages, "English.xml"))
        For Each text As Xml.XmlNode In german.SelectNodes("MzUltimateTools/MzRegistryOptimizer/*")
            text.InnerText = "DE " & text.InnerText
        Next
        german.Save(Path.Combine(languages, "Deutsch.xml"))
        ' Two.xml has two program sections; the menu check below shows such a file is not offered.
        File.WriteAllText(Path.Combine(languages, "Two.xml"), "<MzUltimateTools><MzRegistryOptimizer/><MzRegistryOptimizer/></MzUltimateTools>")
        Try
            Run(Sub()
                    Using boxes As New Boxes("OK"), form As Main = OpenMain()
                        ' Analyzing first puts result labels with numbers on the window, so the
                        ' switch must rebuild them with the same numbers.
                        Analyze(form)
                        OpenOptions(form)
                        Assert.Equal({"Deutsch", "English"}, form.LanguageToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Select(Function(item) item.Text).OrderBy(Function(name) name))
                        Assert.Equal({"English"}, Checked(form.LanguageToolStripMenuItem))

                        Pick(form.LanguageToolStripMenuItem, "Deutsch")
                        ' The language is stored as a value of the settings key itself, not of its
                        ' MzRegistryOptimizer subkey.
                        Assert.Equal("Deutsch", Registry.GetValue(Settings, "MzRegistryOptimizer_Language", Nothing))
                        Assert.Equal({"DE View Registry Details", "DE Apply New Registry", "DE Exit", "DE Name"},
                                     {form.KryptonButton4.Text, form.KryptonButton1.Text, form.ExitToolStripMenuItem.Text, form.LV.Columns(0).Text})
                        Assert.Equal({"DE Current Registry Size: 9216 KB", "DE Registry Reduced Totally: " & Math.Round(2686 / 9216 * 100, 1) & "% (2686 KB)"},
                                     {form.LcurSize.Text, form.LReduced.Text})
                    End Using
                End Sub)
        Finally
            ' Removes the added files so other tests see only the shipped languages.
            File.Delete(Path.Combine(languages, "Deutsch.xml"))
            File.Delete(Path.Combine(languages, "Two.xml"))
        End Try
    End Sub

    <Fact>
    Public Sub Language_BrokenFileFallsBackToEnglishAndWithoutEnglishCloses()
        Machine.Make()
        Dim languages As String = Path.Combine(Machine.App, "Languages")
        ' Holds just one text, l1, so loading it as a language fails.
        File.WriteAllText(Path.Combine(languages, "Broken.xml"), "<MzUltimateTools><MzRegistryOptimizer><l1>Kaputt</l1></MzRegistryOptimizer></MzUltimateTools>")
        Try
            Run(Sub()
                    Using boxes As New Boxes("OK"), form As Main = OpenMain()
                        OpenOptions(form)
                        Pick(form.LanguageToolStripMenuItem, "Broken")
                        ' Exactly one box, the load error; the window then shows the English texts
                        ' again.
                        Assert.StartsWith("An error has occurred, while loading the language file.", boxes.Shown.Single())
                        Assert.Equal({"View Registry Details", "Options"}, {form.KryptonButton4.Text, form.KryptonButton2.Text})
                        Assert.StartsWith("The registry of Windows", form.KryptonWrapLabel1.Text)
                    End Using
                    ' Stored English so the second window starts in English while English.xml is
                    ' still present.
                    Registry.SetValue(Settings, "MzRegistryOptimizer_Language", "English")
                    Using boxes As New Boxes("OK", "OK"), form As Main = OpenMain()
                        OpenOptions(form)
                        ' Moved away only after the start loaded it, so just the fallback after
                        ' Broken fails finds it missing.
                        File.Move(Path.Combine(languages, "English.xml"), Path.Combine(languages, "English.off"))
                        Try
                            Pick(form.LanguageToolStripMenuItem, "Broken")
                        Finally
                            ' Put back before any assert can fail, so later tests keep English.
                            File.Move(Path.Combine(languages, "English.off"), Path.Combine(languages, "English.xml"))
                        End Try
                        ' Shown(0) is the load error, Shown(1) the fatal one that the second OK
                        ' answers.
                        Assert.Equal("Fatal error while loading language file (English)", boxes.Shown(1))
                        WaitUntil(Function() form.IsDisposed)
                    End Using
                End Sub)
        Finally
            File.Delete(Path.Combine(languages, "Broken.xml"))
        End Try
    End Sub

    <Fact>
    Public Sub Theme_RecoloursTheWindowKeepsTheChoiceAndChecksIt()
        Machine.Make()
        Run(Sub()
                Dim colours As New HashSet(Of String)
                Dim themes As String()
                Using form As Main = OpenMain()
                    themes = form.ThemeToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem)().Select(Function(item) item.Text).ToArray()
                    ' Eleven themes; 544 gathers four colours per theme, and eleven distinct
                    ' strings mean no two themes colour the window alike.
                    Assert.Equal(11, themes.Length)
                    For Each theme As String In themes
                        Pick(form.ThemeToolStripMenuItem, theme)
                        Assert.Equal(theme, Registry.GetValue(Settings, "MzRegistryOptimizer_Theme", Nothing))
                        colours.Add(String.Join(" ", New Drawing.Color() {form.KryptonPanel2.BackColor, form.KryptonPanel3.BackColor, form.KryptonButton1.BackColor, form.RegSize.ForeColor}))
                        ' Reopening Options refreshes the check marks after the pick.
                        OpenOptions(form)
                        Assert.Equal({theme}, Checked(form.ThemeToolStripMenuItem))
                    Next
                    Assert.Equal(11, colours.Count)
                End Using
                ' The next start takes the stored theme, and an unknown one gives Office 2010 Blue.
                Using form As Main = OpenMain()
                    OpenOptions(form)
                    ' The loop's last pick is the stored theme, so the next start checks it.
                    Assert.Equal({themes.Last()}, Checked(form.ThemeToolStripMenuItem))
                End Using
                ' A name that matches no theme.
                Registry.SetValue(Settings, "MzRegistryOptimizer_Theme", "Office 1995")
                Using form As Main = OpenMain()
                    OpenOptions(form)
                    Assert.Equal({"Office 2010 - Blue"}, Checked(form.ThemeToolStripMenuItem))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdates_RunsTheUpdaterWithTheProgramsNameAndVersion()
        Machine.Make()
        Dim log As String = Path.Combine(Machine.App, "MzUltimateToolsUpdater.log")
        Dim list As String = Path.Combine(Machine.App, "MzUltimateToolsUpdater.versions.txt")
        ' The shipped list is kept so Finally can restore it.
        Dim shipped As String = File.ReadAllText(list)
        ' The updater appends; deleting the log first leaves only this test's lines.
        File.Delete(log)
        Try
            Run(Sub()
                    Using form As Main = OpenMain()
                        form.CheckForUpdatesToolStripMenuItem.PerformClick()
                        ' One line naming the program and version: the shipped list must hold no
                        ' newer version.
                        Assert.Equal({"MzRegistryOptimizer " & ProgramVersion & " is up to date."}, File.ReadAllLines(log))
                        File.WriteAllText(list, "MzRegistryOptimizer 99.0" & vbLf)
                        form.CheckForUpdatesToolStripMenuItem.PerformClick()
                        ' The log now has two lines, so only the last is compared.
                        Assert.Equal("MzRegistryOptimizer 99.0 is out; this is " & ProgramVersion & ".", File.ReadAllLines(log).Last())
                    End Using
                End Sub)
        Finally
            File.WriteAllText(list, shipped)
        End Try
    End Sub

    <Fact>
    Public Sub About_OpensFromTheMenuAndTheLinkAndCloses()
        Machine.Make()
        Run(Sub()
                ' Two "Close" answers: Boxes re-arms a window that is hidden and shown again, so a
                ' reused About window gets the second.
                Using boxes As New Boxes("Close", "Close"), form As Main = OpenMain()
                    form.AboutToolStripMenuItem.PerformClick()
                    ' Control.OnClick is protected; invoking it by reflection raises the link
                    ' label's Click as a user click would.
                    GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form.KryptonLinkLabel1, {EventArgs.Empty})
                    Assert.Equal(2, boxes.Shown.Count)
                    Assert.All(boxes.Shown, Sub(shown) Assert.Contains("Gartalin Registry Optimizer Version " & ProgramVersion, shown))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgramAndDeletesTheCopies()
        Machine.Make()
        Run(Sub()
                Using boxes As New Boxes("OK"), form As Main = OpenMain()
                    Analyze(form)
                    ' The copy exists before Exit, so the empty check below shows Exit deleted it.
                    Assert.True(File.Exists(Hive("NTUSER.DAT") & ".tmp"))
                    form.ExitToolStripMenuItem.PerformClick()
                    ' Checked right after the click without waiting, so Exit disposes the window
                    ' before PerformClick returns.
                    Assert.True(form.IsDisposed)
                    Assert.Empty(Directory.GetFiles(Machine.Folder, "*.tmp", SearchOption.AllDirectories))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub SecondCopy_ClosesItself()
        Machine.Make()
        File.WriteAllText(Hive("SAM") & ".bak", "left over")
        Using first As Process = Machine.Start("")
            Try
                ' The first copy is past its start once it has deleted the leftover backup.
                Dim watch As Stopwatch = Stopwatch.StartNew()
                ' Waits at most 60 s; if the backup never goes, the asserts below fail instead.
                Do While File.Exists(Hive("SAM") & ".bak") AndAlso watch.Elapsed.TotalSeconds < 60
                    Threading.Thread.Sleep(100)
                Loop
                Using second As Process = Machine.Start("")
                    Assert.True(second.WaitForExit(30000))
                    Assert.Equal(0, second.ExitCode)
                End Using
                ' The first copy still runs, so the second ended itself and did not end the first.
                Assert.False(first.HasExited)
            Finally
                ' Always killed, since the first copy would otherwise keep running.
                first.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WithoutPrivileges_TellsSoAndEachSaveFails()
        ' MakeMachine writes an empty privileges file for this run.
        Machine.Make(privileges:=False)
        Run(Sub()
                Using boxes As New Boxes("OK", "OK"), form As Main = OpenMain()
                    ' The one box at start is the privilege message; the first OK answers it.
                    Assert.StartsWith("You don't have required privilege to use this program", boxes.Shown.Single())
                    ' The size is still read without privileges.
                    Assert.Equal("Current Registry Size: 9 MB", form.RegSize.Text)
                    Analyze(form)
                    ' 1314 is the Win32 error for a privilege that is not held; every row must
                    ' carry it and be unchecked.
                    Dim denied As String = New Win32Exception(1314).Message
                    Assert.All(form.LV.Items.Cast(Of ListViewItem)(), Sub(item)
                                                                         Assert.Equal(denied, item.SubItems(5).Text)
                                                                         Assert.False(item.Checked)
                                                                     End Sub)
                    ' Each save failed, so no copies were left.
                    Assert.Empty(Directory.GetFiles(Machine.Folder, "*.tmp", SearchOption.AllDirectories))
                End Using
            End Sub)
    End Sub

End Class
