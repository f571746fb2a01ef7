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

    ''' <summary>When the next modal window opens (a dialog or a message box), hands it to the answer.</summary>
    Public Sub AnswerNextDialog(ByVal pactAnswer As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If frm.Modal AndAlso frm.Visible Then
                                         tmr.Stop()
                                         pactAnswer(frm)
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>The text of a message box, and a click on its button with the given result.</summary>
    Public Function AnswerMessageBox(ByVal pfrm As Form, ByVal penmResult As DialogResult) As String
        Dim strText As String = String.Join(" ", AllControls(pfrm).Where(Function(c) TypeOf c IsNot Button).Select(Function(c) c.Text)) & pfrm.Text
        AllControls(pfrm).OfType(Of Button).First(Function(b) b.DialogResult = penmResult).PerformClick()
        Return strText
    End Function

    Public Function AllControls(ByVal pctl As Control) As IEnumerable(Of Control)
        Return pctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Module
