Imports StartupOrder

''' <summary>
''' Runs entry lists through the built program and through frmMain's worker, judging order and
''' timing by the marks written to order.txt.
''' </summary>
Public Class RunTests
    ''' <summary>An entry that appends its mark to order.txt in the current folder.</summary>
    Private Shared Function Mark(ByVal pstrMark As String, ByVal pstrTaikiKaijo As String, Optional ByVal pstrCheck As String = "True") As String
        ' &gt; is escaped for the config XML, so each started entry runs echo with >> and appends
        ' one line.
        Return Entry(pstrMark, "/bin/sh", "-c ""echo " & pstrMark & " &gt;&gt; order.txt""", pstrTaikiKaijo, pstrCheck)
    End Function

    ''' <summary>The marks written so far, once the last expected one is there (or after 10 s); for 0, at once.</summary>
    Private Shared Function WaitForMarks(ByVal pintCount As Integer) As String
        Dim sw As Stopwatch = Stopwatch.StartNew
        Do
            Dim str As String = If(File.Exists("order.txt"), File.ReadAllText("order.txt"), "")
            ' Counts non-empty lines; a count of 0 returns the content at once as a snapshot.
            If str.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length >= pintCount OrElse sw.ElapsedMilliseconds > 10000 Then
                ' Lines are joined with spaces, so marks A, D and E read back as "A D E".
                Return str.Replace(vbLf, " ").Trim
            End If
            Pump(50)
        Loop
    End Function

    ''' <summary>Opens the main form on the entries and starts their run, as /run does after loading.</summary>
    Private Shared Function StartRun(ByVal ParamArray pstrEntries() As String) As frmMain
        NewWorkFolder(pstrEntries)
        Dim frm As frmMain = OpenMain()
        ' LSInit is private, so it is reached by reflection and called before the worker starts.
        GetType(frmMain).GetMethod("LSInit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {False})
        frm.bwRun.RunWorkerAsync()
        Return frm
    End Function

    ''' <summary>Runs the built exe with the argument in the folder, as a logon shortcut does, and returns its exit code.</summary>
    Private Shared Function RunExe(ByVal pstrDir As String, ByVal pstrArgument As String) As Integer
        ' Runs under mono without a shell, in the given folder so the program finds that folder's
        ' StartupOrder.config; the quotes keep a path with spaces whole.
        Dim psi As New ProcessStartInfo("mono", """" & GetType(frmMain).Assembly.Location & """ " & pstrArgument) With {
            .UseShellExecute = False, .WorkingDirectory = pstrDir}
        Using prc As Process = Process.Start(psi)
            ' Fails instead of hanging when the program has not exited within 60 s.
            Assert.True(prc.WaitForExit(60000))
            Return prc.ExitCode
        End Using
    End Function

    Private Shared Sub WaitUntilClosed(ByVal pfrm As frmMain)
        Dim sw As Stopwatch = Stopwatch.StartNew
        ' A run that ends or is stopped is expected to close the form; waits up to 30 s.
        Do Until pfrm.IsDisposed OrElse sw.ElapsedMilliseconds > 30000
            Pump(50)
        Loop
        Assert.True(pfrm.IsDisposed)
    End Sub

    <Fact>
    Public Sub RunStartsTheEnabledEntriesInOrderAndExitsWithZero()
        ' A waits for sh, which exits at once; B is disabled; C cannot start; D waits 1 s; so only
        ' A, D and E may mark, and exit code 0 shows the failed start did not end the run.
        Dim strDir As String = NewWorkFolder(Mark("A", "Program"), Mark("B", "None", "False"), Entry("C", "/no/such/command"),
                                             Mark("D", "Second;1"), Mark("E", "None"))
        Assert.Equal(0, RunExe(strDir, "/run"))
        Assert.Equal("A D E", WaitForMarks(3))
    End Sub

    <Fact>
    Public Sub EmptyListClosesAndExitsWithNine()
        ' No entries; the upper-case /RUN is expected to be accepted too, and the program exits
        ' with 9.
        Assert.Equal(9, RunExe(NewWorkFolder(), "/RUN"))
    End Sub

    <Fact>
    Public Sub TimedWaitEndsAfterItsSeconds()
        Dim sw As Stopwatch = Stopwatch.StartNew
        Dim frm As frmMain = StartRun(Mark("A", "Second;2"), Mark("B", "None"))
        Assert.Equal("A", WaitForMarks(1))
        ' One second into A's two-second wait.
        Pump(1000)
        ' Halfway through, the countdown shows the seconds left and the running entry is selected.
        Assert.Equal({"A"}, (From r As DataGridViewRow In frm.dgvStartupOrder.SelectedRows Select CStr(r.Cells("Name").Value)).ToArray)
        ' Seconds left may read 0 or 1, allowing for timing drift.
        Assert.InRange(CInt(frm.txtEndSecond.Text), 0, 1)
        Assert.Equal("A B", WaitForMarks(2))
        ' At least the 2 s wait, with slack for start-up.
        Assert.InRange(sw.ElapsedMilliseconds, 2000, 6000)
        WaitUntilClosed(frm)
    End Sub

    <Fact>
    Public Sub CpuWaitStartsAgainWhenUsageGoesOverTheLimit()
        Dim frm As frmMain = StartRun(Mark("A", "CpuSecond;60;3"), Mark("B", "None"))
        Assert.Equal("A", WaitForMarks(1))
        Dim sw As Stopwatch = Stopwatch.StartNew
        ' Every core busy for two and a half seconds, starting one second into the three-second wait.
        Pump(1000)
        Dim lstBusy As New List(Of Process)
        ' One busy loop per core pushes the machine's usage close to full.
        For intCore As Integer = 1 To Environment.ProcessorCount
            lstBusy.Add(Process.Start(New ProcessStartInfo("/bin/sh", "-c ""while :; do :; done""") With {.UseShellExecute = False}))
        Next
        Pump(2500)
        ' Snapshot at about 3.5 s into the 3 s wait: B must not have run yet.
        Dim strDuringLoad As String = WaitForMarks(0)
        lstBusy.ForEach(Sub(p) p.Kill())
        Assert.Equal("A", strDuringLoad)
        Assert.Equal("A B", WaitForMarks(2))
        ' Load ends at about 3.5 s; a countdown restarted during it still needs up to 3 s more,
        ' hence the 5.5 s floor.
        Assert.InRange(sw.ElapsedMilliseconds, 5500, 12000)
        WaitUntilClosed(frm)
    End Sub

    <Fact>
    Public Sub NextEndsEachKindOfWait()
        ' Each entry waits in a different way that would last long alone: sleep 60 under Program,
        ' NextButton, a memory wait with limit 0 and a 60 s timed wait.
        Dim frm As frmMain = StartRun(Entry("Sleep", "/bin/sleep", "60", "Program"), Mark("A", "NextButton"),
                                      Mark("B", "MemSecond;0;1"), Mark("C", "Second;60"), Mark("D", "None"))
        Dim sw As Stopwatch = Stopwatch.StartNew
        For intMark As Integer = 0 To 3
            Pump(700)
            ' Before each click exactly intMark marks exist: the first wait is on Sleep, which
            ' writes none.
            Assert.Equal(intMark, If(File.Exists("order.txt"), File.ReadAllLines("order.txt").Length, 0))
            frm.btnNext.PerformClick()
        Next
        Assert.Equal("A B C D", WaitForMarks(4))
        ' Far below the 60 s waits, so each wait ended on Next.
        Assert.InRange(sw.ElapsedMilliseconds, 0, 10000)
        WaitUntilClosed(frm)
    End Sub

    <Fact>
    Public Sub ClosingDuringARunStopsIt()
        ' Sleep holds the run for 60 s under Program; closing during it must end the run before B
        ' starts.
        Dim frm As frmMain = StartRun(Mark("A", "None"), Entry("Sleep", "/bin/sleep", "60", "Program"), Mark("B", "None"))
        Assert.Equal("A", WaitForMarks(1))
        Pump(500)
        Dim sw As Stopwatch = Stopwatch.StartNew
        frm.Close()
        WaitUntilClosed(frm)
        Assert.InRange(sw.ElapsedMilliseconds, 0, 5000)
        ' One more second, so a B that started late would still show in order.txt.
        Pump(1000)
        Assert.Equal("A", WaitForMarks(0))
    End Sub
End Class
