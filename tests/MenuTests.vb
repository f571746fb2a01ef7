Imports StartupOrder

''' <summary>
''' Checks the Help menu items and the shortcut registration through their visible effects.
''' </summary>
Public Class MenuTests
    ''' <summary>
    ''' libc calls used to redirect descriptor 1, so output that native code writes outside Console
    ''' can be captured.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    ''' <summary>What native code prints to the standard output while the action runs.</summary>
    Private Shared Function NativeOutputOf(ByVal pact As Action) As String
        Dim strFile As String = Path.GetTempFileName
        ' A duplicate of the real standard output, kept so it can be put back afterwards.
        Dim intSaved As Integer = dup(1)
        Using fs As New FileStream(strFile, FileMode.Create)
            ' Points descriptor 1 at the temp file; on Unix the handle value is the file
            ' descriptor.
            dup2(CInt(fs.SafeFileHandle.DangerousGetHandle), 1)
            Try
                pact()
            Finally
                ' Restores standard output even when the action throws, then closes the spare
                ' duplicate.
                dup2(intSaved, 1)
                close(intSaved)
            End Try
        End Using
        ' Read only after the Using has closed the stream.
        Return File.ReadAllText(strFile)
    End Function

    ''' <summary>
    ''' The folder of the program's assembly, where the help file lies next to it.
    ''' </summary>
    Private Shared ReadOnly mstrProgramFolder As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)

    <Fact>
    Public Sub HelpAsksToShowTheShippedHelpFile()
        NewWorkFolder()
        File.Copy(Path.Combine(mstrProgramFolder, "StartupOrder.chm"), "StartupOrder.chm")
        ' The copied file must begin with the compiled-help signature before the form is opened.
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(File.ReadAllBytes("StartupOrder.chm"), 0, 4))
        Dim frm As frmMain = OpenMain()
        ' The form names the help file by a relative path with a backslash separator.
        Assert.Equal(".\StartupOrder.chm", frm.hpChm.HelpNamespace)
        Assert.Equal("HtmlHelp: display ./StartupOrder.chm", NativeOutputOf(Sub() frm.tsmiHelpHelp.PerformClick()).Trim)
        ' The stand-in finds the file the program names, and tells when it is missing.
        Assert.NotEqual(IntPtr.Zero, clsCommon.HtmlHelp(clsCommon.GetDesktopWindow, frm.hpChm.HelpNamespace, 1, IntPtr.Zero))
        File.Delete("StartupOrder.chm")
        ' Once the file is removed, the same call returns zero.
        Assert.Equal(IntPtr.Zero, clsCommon.HtmlHelp(clsCommon.GetDesktopWindow, frm.hpChm.HelpNamespace, 1, IntPtr.Zero))
        frm.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndHandsItsLinksToTheOpener()
        ' The desktop's opener, replaced by one that notes what it is handed.
        Dim strBin As String = NewWorkFolder()
        Dim strOpened As String = Path.Combine(strBin, "opened.txt")
        ' A shell script named xdg-open that appends its first argument as a line to opened.txt.
        File.WriteAllText(Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & strOpened & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(strBin, "xdg-open")).WaitForExit()
        ' Put first on PATH so the program's link opening finds this script before any other.
        Environment.SetEnvironmentVariable("PATH", strBin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim frm As frmMain = OpenMain()
        Dim straShown() As String = Nothing
        AnswerNextDialog(Sub(f)
                             Dim dlg As frmSubAbout = DirectCast(f, frmSubAbout)
                             ' Read before any button is pressed.
                             straShown = {dlg.lblVersion.Text, dlg.lblCopyright.Text}
                             dlg.btnMail.PerformClick()
                             dlg.btnHomePage.PerformClick()
                             ' Close ends the modal dialog, so PerformClick on the menu item can
                             ' return.
                             dlg.btnClose.PerformClick()
                         End Sub)
        frm.tsmiHelpAbout.PerformClick()
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(frmMain).Assembly.Location)
        Assert.Equal({"StartupOrder Version  " & fvi.FileVersion, "Copyright(C) XXXX Sample Author"}, straShown)
        Assert.Equal("1.0.0.0", fvi.FileVersion)
        Dim sw As Stopwatch = Stopwatch.StartNew
        ' Waits until both links are noted, giving up after 5 s.
        Do Until File.Exists(strOpened) AndAlso File.ReadAllLines(strOpened).Length = 2 OrElse sw.ElapsedMilliseconds > 5000
            Pump(50)
        Loop
        ' The two openers run at once and may note their links in either order.
        Assert.Equal({"http://www.sample-works.example/", "mailto:support@sample-works.example"}, File.ReadAllLines(strOpened).OrderBy(Function(s) s, StringComparer.Ordinal))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ShortcutIsRegisteredToStartTheProgramWithRun()
        NewWorkFolder()
        Dim frm As frmMain = OpenMain()
        Dim strTold As String = Nothing
        AnswerNextDialog(Sub(f) strTold = AnswerMessageBox(f, DialogResult.OK))
        frm.tsmiCreateShortcut.PerformClick()
        Assert.Equal("ショートカットを[スタートアップ]に登録しました。", strTold)
        ' Matches what MSCreateSortcut sets: the program itself, the /run argument and its own
        ' folder.
        Assert.Equal({"Path=StartupOrder.lnk", "TargetPath=" & Application.ExecutablePath, "Arguments=/run", "WorkingDirectory=" & Application.StartupPath},
                     File.ReadAllLines("StartupOrder.lnk"))
        frm.Close()
    End Sub
End Class
