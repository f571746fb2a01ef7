Imports StartupOrder

''' <summary>Drives the program's own forms on the test's thread, as a user would.</summary>
Friend Module FormDriver
    ''' <summary>A new current folder holding the given StartupOrder.config entries, if any.</summary>
    Public Function NewWorkFolder(ByVal ParamArray pstrEntries() As String) As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "so_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strDir)
        Environment.CurrentDirectory = strDir
        If pstrEntries.Length > 0 Then
            File.WriteAllText("StartupOrder.config", "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf &
                "<DocumentElement>" & String.Join("", pstrEntries) & "</DocumentElement>")
        End If
        Return strDir
    End Function

    ''' <summary>One entry of StartupOrder.config; pstrCheck Nothing leaves colCheck out (old format).</summary>
    Public Function Entry(ByVal pstrName As String, ByVal pstrCommand As String, Optional ByVal pstrParameter As String = "",
                          Optional ByVal pstrTaikiKaijo As String = "None", Optional ByVal pstrCheck As String = "True") As String
        Dim strCheck As String = If(pstrCheck Is Nothing, "", "<colCheck>" & pstrCheck & "</colCheck>")
        Return "<StartupOrder>" & strCheck & "<colName>" & pstrName & "</colName><colCommand>" & pstrCommand &
            "</colCommand><colWorkFolder /><colParameter>" & pstrParameter & "</colParameter><colWindowSize>Normal</colWindowSize>" &
            "<colRunAs /><colTaikiKaijo>" & pstrTaikiKaijo & "</colTaikiKaijo></StartupOrder>"
    End Function

    ''' <summary>Runs the message loop for the given time.</summary>
    Public Sub Pump(ByVal pintMilliseconds As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < pintMilliseconds
    End Sub

    ''' <summary>Creates and shows the main form as the start does.</summary>
    Public Function OpenMain() As frmMain
        Dim frm As New frmMain
        frm.Show()
        Pump(300)
        Return frm
    End Function

    ''' <summary>The names in the main form's list, top to bottom.</summary>
    Public Function Names(ByVal pfrm As frmMain) As String()
        Return (From r As DataGridViewRow In pfrm.dgvStartupOrder.Rows Select CStr(r.Cells("Name").Value)).ToArray
    End Function

    ''' <summary>When the next modal window opens (a dialog or a message box), hands it to the answer.</summary>
    Public Sub AnswerNextDialog(ByVal pactAnswer As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                 If frm Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 pactAnswer(frm)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Answers a message box with the given button and returns its text.</summary>
    Public Function AnswerMessageBox(ByVal pfrm As Form, ByVal penmResult As DialogResult) As String
        ' Mono's message box keeps its text in a field and its buttons set the form's result.
        Dim strText As String = CStr(pfrm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pfrm))
        pfrm.DialogResult = penmResult
        Return strText
    End Function

    ''' <summary>Calls a control's protected event raiser, as the window system does for a user's input.</summary>
    Public Sub Raise(ByVal pctl As Control, ByVal pstrMethod As String, ByVal pobjArgs As EventArgs)
        pctl.GetType.GetMethod(pstrMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                               Nothing, {pobjArgs.GetType}, Nothing).Invoke(pctl, {pobjArgs})
    End Sub

    ''' <summary>A mouse click (two for a double click) in the middle of a grid cell.</summary>
    Public Sub ClickCell(ByVal pdgv As DataGridView, ByVal pintColumn As Integer, ByVal pintRow As Integer, Optional ByVal pintClicks As Integer = 1)
        Dim rct As Drawing.Rectangle = pdgv.GetCellDisplayRectangle(pintColumn, pintRow, False)
        Dim pnt As New Drawing.Point(rct.X + rct.Width \ 2, rct.Y + rct.Height \ 2)
        ' The grid looks up the pointer for a double click.
        Cursor.Position = pdgv.PointToScreen(pnt)
        For intClick As Integer = 1 To pintClicks
            Dim mea As New MouseEventArgs(MouseButtons.Left, intClick, pnt.X, pnt.Y, 0)
            Raise(pdgv, "OnMouseDown", mea)
            Raise(pdgv, "OnMouseUp", mea)
            If intClick = 1 Then Raise(pdgv, "OnMouseClick", mea) Else Raise(pdgv, "OnDoubleClick", EventArgs.Empty)
        Next
        Pump(100)
    End Sub
End Module
