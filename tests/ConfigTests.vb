Imports StartupOrder

''' <summary>
''' Drives frmSubConfig directly, checking what OK writes back into MPValues and which input it
''' refuses.
''' </summary>
Public Class ConfigTests
    ''' <summary>The entry dialog as 編集 opens it, on the given values over the defaults.</summary>
    Private Shared Function OpenDialog(ByVal ParamArray pstrValues() As String) As frmSubConfig
        ' Starts from a new column set's default values, so keys not given keep their defaults and
        ' the given pairs overwrite by name.
        Dim dic As Dictionary(Of String, Object) = New clsSQLiteStartupOrder.clsTableColumnStartupOrder().mdicSetDataGridViewValue
        ' Arguments must come in name, value pairs; the step of 2 reads each pair's name and
        ' value.
        For intIndex As Integer = 0 To pstrValues.Length - 1 Step 2
            dic(pstrValues(intIndex)) = pstrValues(intIndex + 1)
        Next
        ' MPValues is set before Show, so the controls the tests read are filled from these
        ' values.
        Dim dlg As New frmSubConfig With {.MPValues = dic}
        dlg.Show()
        ' Lets Load and the first paint finish before the caller touches the controls.
        Pump(100)
        Return dlg
    End Function

    <Fact>
    Public Sub EverySettingIsWrittenInTheFormItIsReadIn()
        Dim straSizes() As String = {"Hidden", "Normal", "Minimized", "Maximized"}
        ' Seven waits against four sizes: the sizes repeat through Mod 4 and RunAs alternates
        ' between Checked and empty.
        Dim straWaits() As String = {"None", "Program", "Second;9", "CpuSecond;20;8", "MemSecond;40;7", "CpuMemSecond;20;40;6", "NextButton"}
        ' For index 5: RunAs is empty (odd index), size is Normal (5 Mod 4 = 1) and the wait is
        ' CpuMemSecond;20;40;6.
        For intIndex As Integer = 0 To straWaits.Length - 1
            Dim strRunAs As String = If(intIndex Mod 2 = 0, "Checked", "")
            Dim dlg As frmSubConfig = OpenDialog("Name", "x", "Command", "/bin/true", "WindowSize", straSizes(intIndex Mod 4),
                                                 "RunAs", strRunAs, "TaikiKaijo", straWaits(intIndex))
            ' OK writes the controls back into MPValues, so equality below shows each value
            ' survives the read and the write unchanged.
            dlg.btnOk.PerformClick()
            Assert.Equal(DialogResult.OK, dlg.DialogResult)
            Assert.Equal({straWaits(intIndex), straSizes(intIndex Mod 4), strRunAs},
                         {dlg.MPValues("TaikiKaijo"), dlg.MPValues("WindowSize"), dlg.MPValues("RunAs")})
        Next
        ' A size it does not know falls back to a normal window; choosing another one is kept.
        Dim dlgSize As frmSubConfig = OpenDialog("Name", "x", "Command", "/bin/true", "WindowSize", "Huge")
        Assert.Equal("Normal", dlgSize.cboWindowSize.SelectedValue)
        ' Index 0 of the size list is Hidden, as the assert below expects.
        dlgSize.cboWindowSize.SelectedIndex = 0
        dlgSize.cbxRunAs.Checked = True
        dlgSize.rbnCpuMemSecond.Checked = True
        ' Only the memory box is ticked, so the combined wait is expected to save as a plain
        ' MemSecond; the numbers 30 and 5 come from the dialog, since the opened values carry
        ' none.
        dlgSize.cbxCpuMemSecondMem.Checked = True
        dlgSize.btnOk.PerformClick()
        Assert.Equal({"Hidden", "Checked", "MemSecond;30;5"}, {dlgSize.MPValues("WindowSize"), dlgSize.MPValues("RunAs"), dlgSize.MPValues("TaikiKaijo")})
    End Sub

    <Fact>
    Public Sub ChecksStopOkWithTheirMessages()
        ' Name stays at its empty default, so the first OK fails on the name.
        Dim dlg As frmSubConfig = OpenDialog("Command", "/bin/true")
        Dim lstAsked As New List(Of String)
        ' The answer is armed before each click because the message box is modal and PerformClick
        ' returns only after it closes.
        Dim actTry As Action = Sub()
                                   AnswerNextDialog(Sub(f) lstAsked.Add(AnswerMessageBox(f, DialogResult.OK)))
                                   dlg.btnOk.PerformClick()
                                   Pump(150)
                               End Sub
        actTry()
        dlg.txtName.Text = "x"
        dlg.txtCommand.Text = ""
        ' Each step makes the last check pass and the next one fail, so the messages come in check
        ' order.
        actTry()
        dlg.txtCommand.Text = "/no/such/file"
        actTry()
        dlg.txtCommand.Text = "/bin/true"
        dlg.txtWorkFolder.Text = "/no/such/folder"
        actTry()
        dlg.txtWorkFolder.Text = "/tmp"
        dlg.rbnCpuMemSecond.Checked = True
        actTry()
        Assert.Equal({"名前が未入力です。", "コマンドが未入力です。", "コマンドが不正です。", "作業フォルダが不正です。",
                      "CPU使用率、メモリ使用率の両方が未チェックです。"}, lstAsked)
        ' No refused OK closes the dialog or writes back: Name is still the empty default although
        ' txtName now holds x.
        Assert.NotEqual(DialogResult.OK, dlg.DialogResult)
        Assert.Equal("", dlg.MPValues("Name"))
        dlg.Close()
    End Sub

    <Fact>
    Public Sub BrowsingAndDroppingFillTheCommandAndTheWorkFolder()
        Dim dlg As frmSubConfig = OpenDialog()
        AnswerNextDialog(Sub(f)
                             ' The file dialog's path box is its editable combo box; typing a path
                             ' and pressing Open picks it.
                             f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = "/bin/echo"
                             f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                         End Sub)
        dlg.btnCommand.PerformClick()
        Assert.Equal("/bin/echo", dlg.txtCommand.Text)
        AnswerNextDialog(Sub(f)
                             Dim tvw As TreeView = f.Controls.OfType(Of TreeView).First
                             ' Personal is a child of the browser's first root; choosing it should
                             ' put the home folder into the work folder box.
                             tvw.SelectedNode = tvw.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Personal")
                             f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                         End Sub)
        dlg.btnWorkFolder.PerformClick()
        Dim strHome As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Assert.Equal(strHome, dlg.txtWorkFolder.Text)
        ' A dropped file fills the command box, a dropped folder the work folder box; not the other way round.
        Dim actDrop As Action(Of TextBox, String) =
            Sub(txt, strPath)
                ' A FileDrop payload holding one path, as the window system builds for a dragged
                ' item.
                Dim dea As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {strPath}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
                Raise(txt, "OnDragEnter", dea)
                ' DragEnter offers Copy for files and folders alike; only the drop decides whether
                ' the path is taken.
                Assert.Equal(DragDropEffects.Copy, dea.Effect)
                Raise(txt, "OnDragDrop", dea)
            End Sub
        ' Wrong kinds first: a folder on the command box and a file on the work folder box leave
        ' both texts as browsed.
        actDrop(dlg.txtCommand, "/tmp")
        actDrop(dlg.txtWorkFolder, "/bin/sh")
        Assert.Equal({"/bin/echo", strHome}, {dlg.txtCommand.Text, dlg.txtWorkFolder.Text})
        actDrop(dlg.txtCommand, "/bin/sh")
        actDrop(dlg.txtWorkFolder, "/tmp")
        Assert.Equal({"/bin/sh", "/tmp"}, {dlg.txtCommand.Text, dlg.txtWorkFolder.Text})
        dlg.Close()
    End Sub

    <Fact>
    Public Sub TestRunStartsTheCommandAsEntered()
        Dim strDir As String = NewWorkFolder()
        Dim strWork As String = Path.Combine(strDir, "work")
        Directory.CreateDirectory(strWork)
        ' The shell writes its working directory, so the file's content shows both that the
        ' command ran and in which folder.
        Dim dlg As frmSubConfig = OpenDialog("Command", "/bin/sh", "Parameter", "-c ""pwd > ran.txt""", "WorkFolder", strWork)
        dlg.btnTestRun.PerformClick()
        Dim strRan As String = Path.Combine(strWork, "ran.txt")
        Dim sw As Stopwatch = Stopwatch.StartNew
        ' Waits for content, not just the file, since the shell creates the file before pwd
        ' writes; after 5 s the assert below decides.
        Do Until File.Exists(strRan) AndAlso File.ReadAllText(strRan).Length > 0 OrElse sw.ElapsedMilliseconds > 5000
            Pump(50)
        Loop
        Assert.Equal(strWork, File.ReadAllText(strRan).Trim)
        ' A test run does not close the dialog.
        Assert.True(dlg.Visible)
        dlg.Close()
    End Sub
End Class
