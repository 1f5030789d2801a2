Public Class 抽選会Tests

    Private Shared ReadOnly Folder As String = Path.GetDirectoryName(New Uri(GetType(抽選会Tests).Assembly.CodeBase).LocalPath)

    Private Shared Function TextOf(form As 抽選会, name As String) As String
        Return CStr(form.Invoke(New Func(Of String)(Function() form.Controls(name).Text)))
    End Function

    Private Shared Function Click(form As 抽選会, name As String) As IAsyncResult
        Return form.BeginInvoke(New MethodInvoker(AddressOf CType(form.Controls(name), Button).PerformClick))
    End Function

    ' 抽選会 in a process of its own, as the program runs it, driven as a user would: types the
    ' range, presses スタート and, where the range is valid, ストップ; "off" turns the sound off first,
    ' "reset" presses リセット last; "again" presses スタート again as soon as the numbers land; "close"
    ' closes the window instead of pressing ストップ. Prints the から, まで and result boxes, a line each.
    ' Exits with 1 where the スタート click has not returned 10 s later, or the window's thread after "close".
    ' Start_Click does not return while a draw runs: the stop click re-enters it through DoEvents,
    ' so the form runs its message loop on an STA thread of its own and the clicks are posted to it.
    ' (In the test host itself, Mono's first XOpenDisplay now and then fails.)
    Public Shared Sub Main(args As String())
        Dim form As 抽選会 = Nothing
        Dim shown As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 form = New 抽選会()
                                 AddHandler form.Shown, Sub() shown.Set()
                                 Application.Run(form)
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        shown.WaitOne(30000)
        Dim announced As New ManualResetEvent(False)
        form.Invoke(New MethodInvoker(Sub()
                                          form.Controls("StartNumber").Text = args(0)
                                          form.Controls("EndNumber").Text = args(1)
                                          CType(form.Controls("sound"), CheckBox).Checked = Not args.Contains("off")
                                          AddHandler form.Controls("ResultNumber").TextChanged,
                                              Sub(sender, e) If CType(sender, Control).Text.EndsWith("番様ご当選！") Then announced.Set()
                                          AddHandler form.Controls("Start").TextChanged,
                                              Sub(sender, e) If args.Contains("again") AndAlso CType(sender, Control).Text = "スタート" Then Click(form, "Start")
                                      End Sub))
        Dim spin = Click(form, "Start")
        Thread.Sleep(1500)
        If args.Contains("close") Then
            form.BeginInvoke(New MethodInvoker(AddressOf form.Close))
            If Not ui.Join(10000) Then Environment.ExitCode = 1
            Return
        End If
        If TextOf(form, "ResultNumber") <> "値が不正です" Then
            Click(form, "Start")
            announced.WaitOne(TimeSpan.FromSeconds(45))
        End If
        If args.Contains("reset") Then
            Click(form, "Reset")
            Thread.Sleep(500)
        End If
        Console.OutputEncoding = New Text.UTF8Encoding(False)
        For Each name In {"StartNumber", "EndNumber", "ResultNumber"}
            Console.WriteLine(TextOf(form, name))
        Next
        If Not spin.AsyncWaitHandle.WaitOne(10000) Then Environment.ExitCode = 1
    End Sub

    Private Shared Function Run(workingFolder As String, ParamArray args As String()) As Process
        Return Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(Folder, "Tests.exe")}"" {String.Join(" ", args)}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8, .WorkingDirectory = workingFolder})
    End Function

    Private Shared Function Boxes(form As Process) As String()
        If Not form.WaitForExit(120000) Then form.Kill()
        Dim lines = form.StandardOutput.ReadToEnd().Split({vbCrLf, vbLf}, StringSplitOptions.None)
        Assert.True(lines.Length > 3, "the form's process ended before it printed its boxes")
        Assert.True(form.ExitCode = 0, "the スタート click still ran 10 s after its draw")
        Return lines.Take(3).ToArray()
    End Function

    ' The winner announced within 45 s of ストップ.
    Private Shared Function Winner(form As Process) As Integer
        Dim result = Boxes(form)(2)
        Dim found = Regex.Match(result, "^ ?(\d+)番様ご当選！$")
        Assert.True(found.Success, $"no winner within 45 s of ストップ: {result}")
        Return CInt(found.Groups(1).Value)
    End Function

    <Fact>
    Public Sub DrawLandsOnEveryNumberOfTheRangeWithinSeconds()
        Dim wrong = Run(Folder, "1001", "1000")
        Dim closed = Run(Folder, "1000", "1001", "close")
        ' Twelve draws of 1000 から 1001 まで at once, with the sound on and スタート pressed again as
        ' the numbers land: the last number wins in one of them but for a chance of 1 in 4096.
        Dim draws = Enumerable.Range(0, 12).Select(Function(i) Run(Folder, "1000", "1001", "again")).ToList()
        Assert.Equal("値が不正です", Boxes(wrong)(2))
        Assert.True(closed.WaitForExit(60000) AndAlso closed.ExitCode = 0, "the program ran on after its window closed")
        Dim winners = draws.Select(AddressOf Winner).ToList()
        Assert.All(winners, Sub(n) Assert.InRange(n, 1000, 1001))
        Assert.Contains(1001, winners)
    End Sub

    <Fact>
    Public Sub ResetBringsBackTheDefaultRange()
        Assert.Equal({"1000", "2000", ""}, Boxes(Run(Folder, "5", "3", "reset")))
    End Sub

    ' Run where no sound file is: with サウンド off, the draw must not open one.
    <Fact>
    Public Sub DrawWithSoundOffStillEndsWithAWinner()
        Assert.InRange(Winner(Run(Path.GetTempPath(), "1000", "1003", "off")), 1000, 1003)
    End Sub

    ' The 終了 buttons on the screen, each with its size and place, as xwininfo lists them.
    Private Shared Function QuitButtons() As String()
        Dim info As New ProcessStartInfo("xwininfo", "-root -tree") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        info.EnvironmentVariables("LC_ALL") = "C.UTF-8"
        Using tree = Process.Start(info)
            Return Regex.Matches(tree.StandardOutput.ReadToEnd(), "^\s*0x\w+ ""終了"".*$", RegexOptions.Multiline).Cast(Of Match)().Select(Function(m) m.Value).ToArray()
        End Using
    End Function

    ' 終了 calls End, which ends the whole process: the built program runs here as its own.
    <Fact>
    Public Sub ProgramOpensItsWindowAndQuitEndsIt()
        Dim before = QuitButtons()
        Using program = Process.Start(New ProcessStartInfo("mono", "part.exe") With {.UseShellExecute = False, .WorkingDirectory = Folder})
            Try
                Dim quit As String = Nothing
                For tries = 1 To 60
                    Thread.Sleep(500)
                    quit = QuitButtons().Except(before).FirstOrDefault()
                    If quit IsNot Nothing Then Exit For
                Next
                Assert.NotNull(quit)
                Dim place = Regex.Match(quit, "(\d+)x(\d+)\S*\s+\+(-?\d+)\+(-?\d+)\s*$").Groups
                Dim x = CInt(place(3).Value) + CInt(place(1).Value) \ 2
                Dim y = CInt(place(4).Value) + CInt(place(2).Value) \ 2
                Process.Start("xdotool", $"mousemove {x} {y} click 1").WaitForExit()
                Assert.True(program.WaitForExit(10000), "終了 did not end the program")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
