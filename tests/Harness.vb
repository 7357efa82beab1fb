Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Microsoft.Win32
Imports MzRegistryOptimizer

''' <summary>
''' Runs each test body on a thread of its own, which owns its windows.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' A thread of its own each time, since Cancel on the restart question ends the thread's
    ''' message loops with Application.Exit.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim owner As New Thread(Sub()
                                    Try
                                        body()
                                    Catch ex As Exception
                                        failure = ExceptionDispatchInfo.Capture(ex)
                                    End Try
                                End Sub)
        owner.SetApartmentState(ApartmentState.STA)
        owner.Start()
        owner.Join()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Pumps the window messages until the condition holds.
    ''' </summary>
    Public Sub WaitUntil(ByVal condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If watch.Elapsed.TotalSeconds > 60 Then Throw New TimeoutException("The program did not get there in a minute.")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Opens Main as the program does and waits until its start has listed the hives.
    ''' </summary>
    Public Function OpenMain() As Main
        Dim form As New Main()
        form.Show()
        WaitUntil(Function() form.IsDisposed OrElse form.LV.Items.Count > 0)
        Return form
    End Function

    ''' <summary>
    ''' The main button on the info panel, then waits for the results.
    ''' </summary>
    Public Sub Analyze(ByVal form As Main)
        form.KryptonButton1.PerformClick()
        WaitUntil(Function() form.Results.Visible AndAlso form.PB2.Value > 0)
    End Sub

    Public Function Row(ByVal form As Main, ByVal hive As String) As ListViewItem
        Return form.LV.Items.Cast(Of ListViewItem)().Single(Function(item) item.Text.EndsWith("\" & hive))
    End Function

End Module

''' <summary>
''' Answers each modal window that opens, in turn, with the button of the next text, and keeps
''' the texts that each one showed; one it has no answer for is closed.
''' </summary>
Friend Class Boxes
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly Answers As Queue(Of String)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Ticker As New System.Windows.Forms.Timer With {.Interval = 100}

    Public Sub New(ByVal ParamArray answers As String())
        Me.Answers = New Queue(Of String)(answers)
        Ticker.Start()
    End Sub

    Private Sub Answer() Handles Ticker.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not box.Modal OrElse Not box.Visible OrElse Not Answered.Add(box) Then Continue For
            AddHandler box.VisibleChanged, AddressOf Hidden
            Dim controls As List(Of Control) = Descendants(box).ToList()
            Shown.Add(String.Join(" ", controls.Where(Function(c) Not TypeOf c Is Button AndAlso c.Text <> "").Select(Function(c) c.Text)))
            If Answers.Count = 0 Then box.Close() : Continue For
            Dim text As String = Answers.Dequeue()
            controls.OfType(Of Button)().First(Function(button) button.Text.Trim() = text).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' A window that is shown again, as About is, gets the next answer.
    ''' </summary>
    Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
        Dim box As Form = DirectCast(sender, Form)
        If box.Visible Then Return
        Answered.Remove(box)
        RemoveHandler box.VisibleChanged, AddressOf Hidden
    End Sub

    Private Shared Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

End Class

''' <summary>
''' The stand-in machine that tests/run made (MACHINE), and the program's folder, which is the
''' tests' own.
''' </summary>
Friend Module Machine

    Public ReadOnly Folder As String = Environment.GetEnvironmentVariable("MACHINE")
    Public ReadOnly App As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Makes the machine anew, without the files that earlier runs left, and the user's settings
    ''' of the program.
    ''' </summary>
    Public Sub Make(Optional ByVal privileges As Boolean = True)
        For Each part As String In {"Windows", "Users"}
            If Directory.Exists(Path.Combine(Folder, part)) Then Directory.Delete(Path.Combine(Folder, part), True)
        Next
        File.Delete(Path.Combine(Folder, "shutdown.log"))
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(App, "MakeMachine.exe") & """ """ & Folder & """" & If(privileges, "", " --no-privileges")) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables.Remove("MONO_IOMAP")
        Using maker As Process = Process.Start(start)
            maker.StandardOutput.ReadToEnd()
            maker.WaitForExit()
            Assert.Equal(0, maker.ExitCode)
        End Using
        Registry.CurrentUser.DeleteSubKeyTree("Software\Gartalin Ultimate Tools", False)
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\RunOnce").DeleteValue("MzRegistryOptimizer", False)
    End Sub

    ''' <summary>
    ''' A hive's file on this machine, by the file name in the HiveList.
    ''' </summary>
    Public Function Hive(ByVal name As String) As String
        If name = "NTUSER.DAT" Then Return Path.Combine(Folder, "Users/User/NTUSER.DAT")
        Return Path.Combine(Folder, "Windows/System32/config", name)
    End Function

    Public Function Size(ByVal file As String) As Long
        Return New FileInfo(file).Length
    End Function

    ''' <summary>
    ''' Starts the program as the start command does, in a process of its own.
    ''' </summary>
    Public Function Start(ByVal arguments As String) As Process
        Return Process.Start(New ProcessStartInfo(Path.Combine(App, "MzRegistryOptimizer"), """" & Path.Combine(App, "MzRegistryOptimizer.exe") & """ " & arguments) With {.UseShellExecute = False})
    End Function

End Module
