Imports StartupOrder

''' <summary>
''' Edits the list on frmMain through its buttons, keys and grid clicks, checking the rows, the "* "
''' marker on the tab and the saved config.
''' </summary>
Public Class EditTests
    ''' <summary>Closes the main form, discarding changes if it asks.</summary>
    Private Shared Sub CloseDiscarding(ByVal pfrm As frmMain)
        ' A leading "* " on the tab marks unsaved changes, and closing is expected to ask only
        ' while it is there; No discards them.
        If pfrm.tabStartupOrder.Text.StartsWith("* ") Then AnswerNextDialog(Sub(f) AnswerMessageBox(f, DialogResult.No))
        pfrm.Close()
    End Sub

    <Fact>
    Public Sub AddAppendsAnEnabledEntryFromTheDialog()
        ' A disabled existing entry shows that the added one still comes in enabled.
        NewWorkFolder(Entry("A", "/bin/true", pstrCheck:="False"))
        Dim frm As frmMain = OpenMain()
        Dim strDefaults As String = Nothing
        ' Armed before the click, since Add shows the dialog modally and returns only after it
        ' closes.
        AnswerNextDialog(Sub(f)
                             Dim dlg As frmSubConfig = DirectCast(f, frmSubConfig)
                             ' Records the new entry's defaults before anything changes: empty
                             ' name and command, Normal size, no wait, no elevation.
                             strDefaults = dlg.txtName.Text & "|" & dlg.txtCommand.Text & "|" & CStr(dlg.cboWindowSize.SelectedValue) & "|" & dlg.rbnNone.Checked & "|" & dlg.cbxRunAs.Checked
                             dlg.txtName.Text = "New"
                             dlg.txtCommand.Text = "/bin/echo"
                             dlg.txtParameter.Text = "hi"
                             dlg.btnOk.PerformClick()
                         End Sub)
        frm.btnStartupOrderAdd.PerformClick()
        Assert.Equal("||Normal|True|False", strDefaults)
        Assert.Equal({"A", "New"}, Names(frm))
        ' Row 1 is the new entry, appended after A.
        With frm.dgvStartupOrder.Rows(1)
            Assert.Equal({True, "/bin/echo", "hi", "Normal", "", "None"},
                         { .Cells("Check").Value, .Cells("Command").Value, .Cells("Parameter").Value, .Cells("WindowSize").Value, .Cells("RunAs").Value, .Cells("TaikiKaijo").Value})
        End With
        Assert.Equal("* StartupOrder", frm.tabStartupOrder.Text)
        CloseDiscarding(frm)
    End Sub

    <Fact>
    Public Sub EditFillsTheDialogFromTheRowAndKeepsItsState()
        ' B is disabled with a seven-second timed wait, so the dialog must show those values and
        ' OK must keep the check off.
        NewWorkFolder(Entry("A", "/bin/true"), Entry("B", "/bin/sleep", "1", "Second;7", "False"))
        Dim frm As frmMain = OpenMain()
        Dim dgv As uscDataGridView = frm.dgvStartupOrder
        Dim lstSeen As New List(Of String)
        ' Double-click on a row opens the dialog; Cancel changes nothing.
        AnswerNextDialog(Sub(f)
                             Dim dlg As frmSubConfig = DirectCast(f, frmSubConfig)
                             lstSeen.Add(dlg.txtName.Text & "|" & dlg.txtCommand.Text & "|" & dlg.txtParameter.Text & "|" & dlg.rbnSecond.Checked & "|" & dlg.nudSecondSecond.Text)
                             dlg.txtName.Text = "changed"
                             dlg.btnCancel.PerformClick()
                         End Sub)
        ' Column 1, row 1 is B's name cell; the click also selects B, which the Enter below acts
        ' on.
        ClickCell(dgv, 1, 1, 2)
        Assert.Equal({"A", "B"}, Names(frm))
        Assert.Equal("StartupOrder", frm.tabStartupOrder.Text)
        ' Enter on the grid opens it too; OK updates the row and keeps it disabled.
        AnswerNextDialog(Sub(f)
                             Dim dlg As frmSubConfig = DirectCast(f, frmSubConfig)
                             lstSeen.Add(dlg.txtName.Text)
                             dlg.txtName.Text = "B2"
                             dlg.rbnProgram.Checked = True
                             dlg.btnOk.PerformClick()
                         End Sub)
        ' Raised directly, as a key press would be; it opens the row selected by the earlier
        ' double click.
        Raise(dgv, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        ' The second dialog still shows B, so the cancelled rename was not kept.
        Assert.Equal({"B|/bin/sleep|1|True|7", "B"}, lstSeen)
        Assert.Equal({"A", "B2"}, Names(frm))
        ' Changing the wait to Program leaves Check False; editing does not enable the entry.
        Assert.Equal({False, "Program"}, {dgv.Rows(1).Cells("Check").Value, dgv.Rows(1).Cells("TaikiKaijo").Value})
        Assert.Equal("* StartupOrder", frm.tabStartupOrder.Text)
        CloseDiscarding(frm)
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesOnlyOnYes()
        NewWorkFolder(Entry("A", "/bin/true"), Entry("B", "/bin/true"), Entry("C", "/bin/true"))
        Dim frm As frmMain = OpenMain()
        ' Selects B so Delete acts on it.
        ClickCell(frm.dgvStartupOrder, 1, 1)
        Dim strAsked As String = Nothing
        AnswerNextDialog(Sub(f) strAsked = AnswerMessageBox(f, DialogResult.No))
        frm.btnStartupOrderDelete.PerformClick()
        ' The question names the selected entry in brackets, on a line above the question.
        Assert.Equal("[B]" & vbCrLf & "を削除しますか？", strAsked)
        Assert.Equal({"A", "B", "C"}, Names(frm))
        AnswerNextDialog(Sub(f) AnswerMessageBox(f, DialogResult.Yes))
        frm.btnStartupOrderDelete.PerformClick()
        Assert.Equal({"A", "C"}, Names(frm))
        Assert.Equal("* StartupOrder", frm.tabStartupOrder.Text)
        ' Saving clears the marker, so Close asks nothing and the file read afterwards holds only
        ' A and C.
        frm.btnStartupOrderSave.PerformClick()
        frm.Close()
        Assert.Equal({"A", "C"}, XDocument.Load("StartupOrder.config").Root.Elements.Select(Function(x) x.Element("colName").Value))
    End Sub

    <Fact>
    Public Sub MoveKeepsMovingTheSameEntry()
        NewWorkFolder(Entry("A", "/bin/true"), Entry("B", "/bin/true"), Entry("C", "/bin/true"))
        Dim frm As frmMain = OpenMain()
        ' The first row starts selected and the selection is expected to follow the moved row, so
        ' two moves put A last.
        frm.btnStartupOrderMoveButtom.PerformClick()
        frm.btnStartupOrderMoveButtom.PerformClick()
        Assert.Equal({"B", "C", "A"}, Names(frm))
        ' The last entry cannot go down.
        frm.btnStartupOrderMoveButtom.PerformClick()
        Assert.Equal({"B", "C", "A"}, Names(frm))
        Assert.Equal("* StartupOrder", frm.tabStartupOrder.Text)
        ' The keypad's minus moves up as 上へ does; the first entry cannot go up.
        Raise(frm.dgvStartupOrder, "OnKeyDown", New KeyEventArgs(Keys.Subtract))
        Assert.Equal({"B", "A", "C"}, Names(frm))
        ' From B A C, the first move gives A B C; the second finds A on top and changes nothing.
        frm.btnStartupOrderMoveTop.PerformClick()
        frm.btnStartupOrderMoveTop.PerformClick()
        Assert.Equal({"A", "B", "C"}, Names(frm))
        CloseDiscarding(frm)
    End Sub

    <Fact>
    Public Sub ClickInTheEnabledColumnTogglesTheEntry()
        NewWorkFolder(Entry("A", "/bin/true"), Entry("B", "/bin/true", pstrCheck:="False"))
        Dim frm As frmMain = OpenMain()
        Dim dgv As uscDataGridView = frm.dgvStartupOrder
        ' The grid shows each entry's state.
        Assert.Equal({True, False}, {dgv.Rows(0).Cells(0).FormattedValue, dgv.Rows(1).Cells(0).FormattedValue})
        ' Column 0 clicks turn B on and A off; the last click lands on B's name and must not
        ' toggle it back.
        ClickCell(dgv, 0, 1)
        ClickCell(dgv, 0, 0)
        ClickCell(dgv, 1, 1)
        Assert.Equal({False, True}, {dgv.Rows(0).Cells(0).Value, dgv.Rows(1).Cells(0).Value})
        Assert.Equal("* StartupOrder", frm.tabStartupOrder.Text)
        CloseDiscarding(frm)
    End Sub

    <Fact>
    Public Sub SaveWritesTheConfigThatTheNextStartReadsBack()
        ' B carries a parameter with a space and a CPU wait, to check both survive a save and
        ' reload.
        NewWorkFolder(Entry("A", "/bin/true"), Entry("B", "/bin/echo", "x y", "CpuSecond;20;5"))
        Dim frm As frmMain = OpenMain()
        ' Order becomes B A; the column-0 click turns B off and the click on A's name leaves A as
        ' it was.
        frm.btnStartupOrderMoveButtom.PerformClick()
        ClickCell(frm.dgvStartupOrder, 0, 0)
        ClickCell(frm.dgvStartupOrder, 1, 1)
        frm.btnStartupOrderSave.PerformClick()
        Assert.Equal("StartupOrder", frm.tabStartupOrder.Text)
        frm.Close()
        Dim bytFile As Byte() = File.ReadAllBytes("StartupOrder.config")
        ' The file starts with the UTF-8 byte order mark.
        Assert.Equal({&HEF, &HBB, &HBF}, bytFile.Take(3).Select(Function(b) CInt(b)))
        Dim strFile As String = Text.Encoding.UTF8.GetString(bytFile)
        ' Each entry starts on its own line indented by two spaces; CR is removed first so either
        ' line ending passes.
        Assert.Contains(vbLf & "  <StartupOrder>", strFile.Replace(vbCr, ""))
        ' Decoding keeps the mark as U+FEFF ahead of the declaration, so it is trimmed before
        ' parsing.
        Dim xdoc As XDocument = XDocument.Parse(strFile.TrimStart(ChrW(&HFEFF)))
        ' The first entry's children come in this column order, colCheck first.
        Assert.Equal({"colCheck", "colName", "colCommand", "colWorkFolder", "colParameter", "colWindowSize", "colRunAs", "colTaikiKaijo"},
                     xdoc.Root.Elements.First.Elements.Select(Function(x) x.Name.LocalName))
        Dim frmNext As frmMain = OpenMain()
        Assert.Equal({"B", "A"}, Names(frmNext))
        With frmNext.dgvStartupOrder.Rows(0)
            Assert.Equal({False, "/bin/echo", "x y", "CpuSecond;20;5"}, { .Cells("Check").Value, .Cells("Command").Value, .Cells("Parameter").Value, .Cells("TaikiKaijo").Value})
        End With
        frmNext.Close()
    End Sub

    <Fact>
    Public Sub CloseWithUnsavedChangesAsks()
        NewWorkFolder(Entry("A", "/bin/true"), Entry("B", "/bin/true"))
        ' Kept to show that answering No leaves the file as it was.
        Dim strBefore As String = File.ReadAllText("StartupOrder.config")
        Dim frm As frmMain = OpenMain()
        frm.btnStartupOrderMoveButtom.PerformClick()
        ' Cancel keeps the window open.
        Dim strAsked As String = Nothing
        AnswerNextDialog(Sub(f) strAsked = AnswerMessageBox(f, DialogResult.Cancel))
        ' Cancel on the save question stops the close, so the form is not disposed.
        frm.Close()
        Assert.Equal("[StartupOrder]タブの内容が変更されています。" & vbCrLf & "保存しますか？", strAsked)
        Assert.False(frm.IsDisposed)
        ' No discards the change.
        AnswerNextDialog(Sub(f) AnswerMessageBox(f, DialogResult.No))
        frm.Close()
        Assert.True(frm.IsDisposed)
        Assert.Equal(strBefore, File.ReadAllText("StartupOrder.config"))
        ' Yes saves it.
        frm = OpenMain()
        frm.btnStartupOrderMoveButtom.PerformClick()
        ' Yes saves before closing, so the next form opens with B first.
        AnswerNextDialog(Sub(f) AnswerMessageBox(f, DialogResult.Yes))
        frm.Close()
        Assert.True(frm.IsDisposed)
        frm = OpenMain()
        Assert.Equal({"B", "A"}, Names(frm))
        frm.Close()
    End Sub
End Class
