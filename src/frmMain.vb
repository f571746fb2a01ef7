''' <summary>
''' Main window that either edits an ordered list of launch entries or, when the first command-line
''' argument is "/run", starts those entries one after another. The list sits in dgvStartupOrder,
''' bound to a DataTable that mclsSQLite fills and later saves. Rows from an XML config file are
''' added to the grid first when that file exists. Edits mark the tab dirty through LSStatusUpdate,
''' and LFCheckHenko asks about saving before the form closes. In run mode bwRun walks the grid
''' rows, starts each entry through clsCommon.MFRun and waits according to the entry's TaikiKaijo
''' rule, while bwCpuUsed and bwMemUsed keep sampling usage into labels that those rules read. All
''' three workers poll mblnClose, and mpcs under mobjPcsLock lets the Next button or closing kill
''' the process being waited on.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Caption constants for the tabs; LSStatusUpdate rebuilds the StartupOrder tab caption from
    ''' mcstrStartupOrder, adding or removing the "* " dirty marker.
    ''' </summary>
    Private Class clsTabName
        Public Const mcstrStartupOrder As String = "StartupOrder"
        Public Const mcstrStartup As String = "スタートアップ"
    End Class
    ''' <summary>
    ''' Chooses which tab's dirty state LFCheckHenko, LSSave and LSStatusUpdate act on; All stands
    ''' for every tab at once when the form closes.
    ''' </summary>
    Private Enum enmTab
        StartupOrder = 0
        WindowsStartup = 1
        WindowsProcess = 2
        WindowsService = 3
        All = 4
    End Enum

#Region "変数定義"
    ''' <summary>
    ''' Opened when the form is constructed and kept for the form's lifetime; frmMain_Disposed
    ''' releases it.
    ''' </summary>
    Private mclsSQLite As New clsSQLiteStartupOrder(clsSQLiteStartupOrder.mcstrDataBasePath)
    ''' <summary>
    ''' Stays False until the form is first shown, so CellValueChanged events raised while Load
    ''' fills and binds the grid do not mark the list as changed.
    ''' </summary>
    Private mblnLoadEnd As Boolean = False
    ''' <summary>
    ''' Set by the Next button and polled by bwRun's wait loops; bwRun clears it before every wait
    ''' except the Program rule, so a click made during an earlier entry does not skip the next
    ''' wait.
    ''' </summary>
    Private mblnNext As Boolean = False
    ''' <summary>
    ''' Dirty flag for the StartupOrder tab, set and cleared only through LSStatusUpdate;
    ''' LFCheckHenko and LSSave read it.
    ''' </summary>
    Private mblnUpdateStartupOrder As Boolean = False
    Private mblnUpdateWindowsStartup As Boolean = False
    ''' <summary>
    ''' Stop signal polled by bwRun, bwCpuUsed and bwMemUsed; FormClosing sets it after the save
    ''' question is answered, and Load resets it before any run starts.
    ''' </summary>
    Private mblnClose As Boolean = False
    
    ''' <summary>
    ''' Process that bwRun is blocked on under the Program rule, kept here so btnNext_Click or
    ''' FormClosing can kill it and release WaitForExit.
    ''' </summary>
    Private mpcs As Process
    ''' <summary>
    ''' mpcs is checked, disposed and cleared on the UI thread and by bwRun, each under this lock.
    ''' </summary>
    Private ReadOnly mobjPcsLock As New Object
#End Region

#Region "ローカル関数定義"
    ''' <summary>
    ''' Declared through DllImport, so the empty body never runs; only the design-time branch of
    ''' Load calls it, to add an administrator note to the title.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="#680", _
    ExactSpelling:=True, _
    CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
    SetLastError:=True)> _
    Private Shared Function IsUserAnAdmin() As Boolean
        'EntryPoint の # は序数を表す
    End Function
#End Region

#Region "フォームイベント"
    ''' <summary>
    ''' Closing is cancelled when LFCheckHenko returns False (Cancel, or a save that left the data
    ''' dirty); otherwise the workers are told to stop and the form waits for them.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            '変更がある場合に問い合わせ
            If LFCheckHenko(enmTab.All) = False Then
                e.Cancel = True
                Exit Sub
            End If

            mblnClose = True

            ' The workers' progress and completion callbacks are posted to this UI thread, so
            ' DoEvents is needed for them to run; without it, IsBusy would not clear and this loop
            ' would not end.
            While bwRun.IsBusy OrElse bwCpuUsed.IsBusy OrElse bwMemUsed.IsBusy
                Threading.Thread.Sleep(100)
                Application.DoEvents()

                ' Killing the tracked process on each pass lets bwRun return from WaitForExit,
                ' reach its next mblnClose check and finish.
                SyncLock mobjPcsLock
                    If Not mpcs Is Nothing Then
                        mpcs.Kill()
                        mpcs.Dispose()
                        mpcs = Nothing
                    End If
                End SyncLock
            End While

            clsCommon.HtmlHelp(0, vbNullChar, 18, 0)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' This exit code stays in effect unless bwRun_RunWorkerCompleted sets 0, so only a run
            ' that reaches its end leaves with 0.
            Environment.ExitCode = 9

            '現在のバージョン情報を取得する
            clsCommon.gfviVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo( _
                System.Reflection.Assembly.GetExecutingAssembly.Location)

            'ヘルプファイルパスのセット
            Me.hpChm.HelpNamespace = ".\StartupOrder.chm"

            Dim blnIsRunMode As Boolean = False

            ' Both usage samplers start in either mode; the run-mode wait rules depend on the
            ' labels they keep updating.
            Me.bwCpuUsed.RunWorkerAsync()
            Me.bwMemUsed.RunWorkerAsync()

            Me.dgvStartupOrder.SuspendLayout()
            ' Grid columns are defined before any rows are added, because the config import below
            ' adds rows by column position.
            mclsSQLite.MSCreateTableColumnInfoStartupOrder(Me.dgvStartupOrder)
            '旧設定 → DBに移行 処理
            If System.IO.File.Exists(".\StartupOrder.config") Then
                Dim ds As New DataSet
                Dim blnIsOldVer As Boolean = False
                Using stmReader As New System.IO.StreamReader(".\StartupOrder.config", System.Text.Encoding.UTF8)
                    ds.ReadXml(stmReader)
                End Using
                If Not ds.Tables("StartupOrder") Is Nothing Then
                    ' A file without colCheck is treated as the older format, and every row is
                    ' imported as checked; the missing colWorkFolder and colRunAs columns are
                    ' added empty so the row reads below do not throw.
                    If Not ds.Tables("StartupOrder").Columns.Contains("colCheck") Then
                        ds.Tables("StartupOrder").Columns.Add("colCheck")
                        blnIsOldVer = True
                    End If
                    If Not ds.Tables("StartupOrder").Columns.Contains("colWorkFolder") Then
                        ds.Tables("StartupOrder").Columns.Add("colWorkFolder")
                    End If
                    If Not ds.Tables("StartupOrder").Columns.Contains("colRunAs") Then
                        ds.Tables("StartupOrder").Columns.Add("colRunAs")
                    End If
                    For Each drvRow As DataRow In ds.Tables("StartupOrder").Rows
                        Dim blnCheck As Boolean
                        If blnIsOldVer Then
                            blnCheck = True
                        ElseIf drvRow("colCheck").ToString = "False" Then
                            blnCheck = False
                        Else
                            blnCheck = True
                        End If
                        Me.dgvStartupOrder.Rows.Add( _
                            blnCheck, _
                            drvRow("colName"), _
                            drvRow("colCommand"), _
                            drvRow("colWorkFolder"), _
                            drvRow("colParameter"), _
                            drvRow("colWindowSize"), _
                            drvRow("colRunAs"), _
                            drvRow("colTaikiKaijo"))
                    Next
                End If
            End If

            Dim dtbMainData As New System.Data.DataTable()
            ' The grid is bound only when MFGetStartupOrderList returns True; the delete and
            ' add/edit code later casts DataSource to DataTable and relies on this binding.
            If mclsSQLite.MFGetStartupOrderList(Me.dgvStartupOrder, dtbMainData) Then
                Me.dgvStartupOrder.DataSource = dtbMainData
            End If
            Me.dgvStartupOrder.ResumeLayout()


            Dim psaArgs() As String = Environment.GetCommandLineArgs
            ' Index 0 is the program path, so the loop starts at 1, and only the argument at index
            ' 1 is examined; "/run" matches in any letter case and every other argument is
            ' ignored.
            For intLoop As Integer = 1 To psaArgs.Length - 1
                Select Case intLoop
                    Case 1
                        Select Case LCase(psaArgs(intLoop))
                            Case "/run"
                                blnIsRunMode = True
                        End Select
                End Select
            Next
            mblnClose = False
            If blnIsRunMode Then
                'startupOrder実行モード時の処理
                Me.Text &= " - Running"

                ' Run mode drops the tab keyed "tabStartUp" and stretches the grid to fill its
                ' page with equal margins, e.g. a 600-wide page with the grid at X=6 gives a width
                ' of 600 − 12 = 588.
                Me.tabMain.TabPages.RemoveByKey("tabStartUp")
                Me.dgvStartupOrder.Size = New Size(Me.tabStartupOrder.Size.Width - (Me.dgvStartupOrder.Location.X * 2), Me.tabStartupOrder.Size.Height - (Me.dgvStartupOrder.Location.Y * 2))
                ' An empty list closes the form at once; bwRun never starts, so the exit code
                ' stays as set above.
                If Me.dgvStartupOrder.Rows.Count = 0 Then
                    Me.Close()
                    Exit Sub
                End If

                ' Shows the Next button and run-time gauges and disables the grid before bwRun
                ' begins walking its rows.
                LSInit(False)

                Me.bwRun.RunWorkerAsync()
            Else
                'ボタン等の位置・サイズ設定
                Me.pbCpuUsed.Size = New Size((Me.btnNext.Location.X + Me.btnNext.Size.Width) - Me.pbCpuUsed.Location.X, Me.pbCpuUsed.Size.Height)
                Me.pbMemUsed.Size = Me.pbCpuUsed.Size

                LSInit(True)

                ' LSInit(True) hid the usage gauges, and these lines show them again, so in edit
                ' mode the gauges stay visible while the Next button and countdown stay hidden.
                Me.lblCpuUsed.Visible = True
                Me.lblCpuUsedValue.Visible = True
                Me.lblCpuUsedPercent.Visible = True
                Me.pbCpuUsed.Visible = True
                Me.lblMemUsed.Visible = True
                Me.lblMemUsedValue.Visible = True
                Me.lblMemUsedPercent.Visible = True
                Me.pbMemUsed.Visible = True
            End If

            ' Only when running inside the development environment does the title get a debug
            ' marker, plus an administrator note when IsUserAnAdmin returns True.
            If clsIsDesign.MFblnIsDesign Then
                '開発環境内からの実行時のみ
                Dim strAdminMode As String = String.Empty
                If IsUserAnAdmin() Then
                    strAdminMode = "(管理者として実行)"
                End If
                Me.Text &= "　★☆★デバッグモード" & strAdminMode & "★☆★"
            End If
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
            ' Any failure during loading is reported and then the form is closed instead of being
            ' left half-initialised.
            Me.Close()
        End Try
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            ' From here on, grid value changes count as user edits in
            ' dgvStartupOrder_CellValueChanged.
            mblnLoadEnd = True
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' <summary>
    ''' DoWork catches its own exceptions, so this runs whenever bwRun stops: after the last row, on
    ''' a close request, or after a reported error; each case sets exit code 0 and closes the form.
    ''' </summary>
    Private Sub bwRun_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwRun.RunWorkerCompleted
        Environment.ExitCode = 0

        Me.Close()
    End Sub

    ''' <summary>
    ''' UserState carries the report kind and ProgressPercentage carries its number: a row index for
    ''' UpdateRowSelected (3 selects row 3), or remaining seconds for UpdateEndSecond, where 9999 is
    ''' shown as "?".
    ''' </summary>
    Private Sub bwRun_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwRun.ProgressChanged
        Dim enmReportProgressMode As clsCommon.genmReportProgressMode = CType(Convert.ToInt32(e.UserState), clsCommon.genmReportProgressMode)
        Select Case enmReportProgressMode
            Case clsCommon.genmReportProgressMode.UpdateRowSelected
                Me.dgvStartupOrder.ClearSelection()
                Me.dgvStartupOrder.Rows(e.ProgressPercentage).Selected = True
            Case clsCommon.genmReportProgressMode.UpdateEndSecond
                If e.ProgressPercentage <> 9999 Then
                    Me.txtEndSecond.Text = Convert.ToString(e.ProgressPercentage)
                Else
                    Me.txtEndSecond.Text = "?"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs on bwRun's thread and handles one grid row per pass: it selects the row, starts the
    ''' entry, waits by its rule, then releases the process.
    ''' </summary>
    Private Sub bwRun_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwRun.DoWork
        Try
            ' Counts every row, including skipped ones, so that it matches the row's index in the
            ' grid for the selection report.
            Dim intRowCount As Integer = 0
            For Each drvRow As DataGridViewRow In Me.dgvStartupOrder.Rows
                ' Checked once per row, so a close request stops the run before the next entry
                ' starts; waits already in progress check it on their own.
                If mblnClose Then
                    Exit For
                End If

                Me.bwRun.ReportProgress(intRowCount, clsCommon.genmReportProgressMode.UpdateRowSelected)

                'ファイルの存在かつ有効の場合のみ処理 
                If IO.File.Exists(Convert.ToString(drvRow.Cells("Command").Value)) AndAlso Convert.ToString(drvRow.Cells("Check").Value) = "True" Then
                    Dim prsData As Process = clsCommon.MFRun( _
                        Convert.ToString(drvRow.Cells("Command").Value), _
                        Convert.ToString(drvRow.Cells("WorkFolder").Value), _
                        Convert.ToString(drvRow.Cells("Parameter").Value), _
                        Convert.ToString(drvRow.Cells("WindowSize").Value), _
                        Convert.ToString(drvRow.Cells("RunAs").Value))

                    ' The countdown shows "?" until a timed rule reports a number; the Program,
                    ' None and NextButton rules leave it at "?".
                    Me.bwRun.ReportProgress(9999, clsCommon.genmReportProgressMode.UpdateEndSecond)

                    ' The rule text is split on ";": the first field names the rule and the
                    ' following fields are its numbers, e.g. "CpuSecond;30;10" means waiting until
                    ' CPU use is at or below 30% for 10 seconds.
                    Dim straTaikiKaijo() As String = Split(Convert.ToString(drvRow.Cells("TaikiKaijo").Value), ";")
                    Select Case straTaikiKaijo(0)
                        Case "Program"
                            ' Published so btnNext_Click or FormClosing can kill this process,
                            ' which makes WaitForExit return.
                            mpcs = prsData
                            prsData.WaitForExit()
                        Case Else
                            mblnNext = False
                            ' A rule name not listed here falls through with no wait, as "None"
                            ' does explicitly.
                            Select Case straTaikiKaijo(0)
                                Case "None"
                                Case "Second"
                                    ' The rule needs a seconds field that parses as an integer;
                                    ' when it is missing or not a number, there is no wait. The
                                    ' shown countdown is rounded, e.g. 5 seconds with 2.4 elapsed
                                    ' reports Convert.ToInt32(2.6) = 3.
                                    If straTaikiKaijo.Length > 1 Then
                                        Dim intSecond As Integer = 0
                                        If Integer.TryParse(straTaikiKaijo(1), intSecond) = True Then
                                            Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)

                                            Dim datStart As Date = Now
                                            Dim tspElapsed As TimeSpan
                                            Do
                                                tspElapsed = Now - datStart
                                                Me.bwRun.ReportProgress(Convert.ToInt32(intSecond - tspElapsed.TotalSeconds), clsCommon.genmReportProgressMode.UpdateEndSecond)

                                                If tspElapsed.TotalSeconds >= intSecond OrElse mblnNext OrElse mblnClose Then
                                                    ' Exit Select leaves the rule's Select Case, which
                                                    ' ends the wait and goes on to releasing the
                                                    ' process.
                                                    Exit Select
                                                End If

                                                System.Threading.Thread.Sleep(100)
                                                Application.DoEvents()
                                            Loop
                                        End If
                                    End If
                                Case "CpuSecond"
                                    ' The CPU value is parsed from lblCpuUsedValue, which
                                    ' bwCpuUsed refreshes about every 500 ms. Any reading above
                                    ' the limit restarts datStart, so the seconds must pass in one
                                    ' unbroken stretch at or below the limit, e.g. limit 30 and 10
                                    ' seconds, with a reading of 45 after 4 seconds, starts the 10
                                    ' seconds again.
                                    If straTaikiKaijo.Length > 2 Then
                                        Dim intCpuUsed As Integer = 0
                                        Dim intSecond As Integer = 0
                                        If Integer.TryParse(straTaikiKaijo(1), intCpuUsed) = True AndAlso Integer.TryParse(straTaikiKaijo(2), intSecond) = True Then
                                            Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)

                                            Dim datStart As Date = Now
                                            Dim tspElapsed As TimeSpan
                                            Do
                                                ' tspElapsed starts at zero, so the first report shows
                                                ' the full count. It only advances while usage stays
                                                ' under the limit.
                                                Me.bwRun.ReportProgress(Convert.ToInt32(intSecond - tspElapsed.TotalSeconds), clsCommon.genmReportProgressMode.UpdateEndSecond)

                                                '指定の使用率以下の場合は
                                                If Convert.ToInt32(Me.lblCpuUsedValue.Text) <= intCpuUsed Then
                                                    '現在の処理終了時間まで
                                                    tspElapsed = Now - datStart
                                                    If tspElapsed.TotalSeconds >= intSecond Then Exit Select
                                                Else
                                                    '実行した時間が高使用率の場合、秒をセット
                                                    datStart = Now
                                                    Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)
                                                End If

                                                If mblnNext OrElse mblnClose Then
                                                    Exit Select
                                                End If

                                                System.Threading.Thread.Sleep(100)
                                                Application.DoEvents()
                                            Loop
                                        End If
                                    End If
                                Case "MemSecond"
                                    ' Same as CpuSecond but reads lblMemUsedValue, which bwMemUsed
                                    ' fills with the percentage of physical memory in use.
                                    If straTaikiKaijo.Length > 2 Then
                                        Dim intMemUsed As Integer = 0
                                        Dim intSecond As Integer = 0
                                        If Integer.TryParse(straTaikiKaijo(1), intMemUsed) = True AndAlso Integer.TryParse(straTaikiKaijo(2), intSecond) = True Then
                                            Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)

                                            Dim datStart As Date = Now
                                            Dim tspElapsed As TimeSpan
                                            Do
                                                Me.bwRun.ReportProgress(Convert.ToInt32(intSecond - tspElapsed.TotalSeconds), clsCommon.genmReportProgressMode.UpdateEndSecond)

                                                '指定の使用率以下の場合は
                                                If Convert.ToInt32(Me.lblMemUsedValue.Text) <= intMemUsed Then
                                                    '現在の処理終了時間まで
                                                    tspElapsed = Now - datStart
                                                    If tspElapsed.TotalSeconds >= intSecond Then Exit Select
                                                Else
                                                    '実行した時間が高使用率の場合、秒をセット
                                                    datStart = Now
                                                    Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)
                                                End If

                                                If mblnNext OrElse mblnClose Then
                                                    Exit Select
                                                End If

                                                System.Threading.Thread.Sleep(100)
                                                Application.DoEvents()
                                            Loop
                                        End If
                                    End If
                                Case "CpuMemSecond"
                                    ' The fields are CPU limit, memory limit and seconds, in that
                                    ' order; both readings must be at or below their limits, and
                                    ' either one exceeding its limit restarts the count.
                                    If straTaikiKaijo.Length > 3 Then
                                        Dim intCpuUsed As Integer = 0
                                        Dim intMemUsed As Integer = 0
                                        Dim intSecond As Integer = 0
                                        If Integer.TryParse(straTaikiKaijo(1), intCpuUsed) = True AndAlso Integer.TryParse(straTaikiKaijo(2), intMemUsed) = True AndAlso _
                                            Integer.TryParse(straTaikiKaijo(3), intSecond) = True Then

                                            Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)

                                            Dim datStart As Date = Now
                                            Dim tspElapsed As TimeSpan
                                            Do
                                                Me.bwRun.ReportProgress(Convert.ToInt32(intSecond - tspElapsed.TotalSeconds), clsCommon.genmReportProgressMode.UpdateEndSecond)

                                                '指定の使用率以下の場合は
                                                If Convert.ToInt32(Me.lblCpuUsedValue.Text) <= intCpuUsed AndAlso Convert.ToInt32(Me.lblMemUsedValue.Text) <= intMemUsed Then
                                                    '現在の処理終了時間まで
                                                    tspElapsed = Now - datStart
                                                    If tspElapsed.TotalSeconds >= intSecond Then Exit Select
                                                Else
                                                    '実行した時間が高使用率の場合、秒をセット
                                                    datStart = Now
                                                    Me.bwRun.ReportProgress(intSecond, clsCommon.genmReportProgressMode.UpdateEndSecond)
                                                End If

                                                If mblnNext OrElse mblnClose Then
                                                    Exit Select
                                                End If

                                                System.Threading.Thread.Sleep(100)
                                                Application.DoEvents()
                                            Loop
                                        End If
                                    End If
                                ' This rule has no time limit: the next entry starts only after a
                                ' Next click or a close request.
                                Case "NextButton"
                                    Do Until mblnNext OrElse mblnClose
                                        System.Threading.Thread.Sleep(100)
                                        Application.DoEvents()
                                    Loop
                            End Select
                    End Select

                    'リソース解放
                    If Not prsData Is Nothing Then
                        ' This row's process handle is released before the next row starts,
                        ' whichever rule applied.
                        prsData.Dispose()
                        prsData = Nothing
                    End If

                    ' Cleared under the lock because btnNext_Click and FormClosing may already
                    ' have killed and cleared it on the UI thread.
                    SyncLock mobjPcsLock
                        If Not mpcs Is Nothing Then
                            'プロセス解放
                            mpcs.Dispose()
                            mpcs = Nothing
                        End If
                    End SyncLock
                End If

                intRowCount += 1
            Next
        Catch ex As Exception
            ' An exception ends the whole run after it is shown; RunWorkerCompleted still follows
            ' and closes the form.
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub bwCpuUsed_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwCpuUsed.ProgressChanged
        ' This label text is what bwRun's CPU wait rules parse, so it must stay a plain integer.
        Me.lblCpuUsedValue.Text = e.ProgressPercentage.ToString
        Me.pbCpuUsed.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Takes a sample after each 500 ms sleep until mblnClose is set; the counter value is rounded
    ''' to a whole percent, and a value that fails to parse is reported as 0.
    ''' </summary>
    Private Sub bwCpuUsed_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwCpuUsed.DoWork
        Dim dblCpuUsed As Double = 0
        Do
            If mblnClose Then
                Exit Do
            End If

            System.Threading.Thread.Sleep(500)

            Double.TryParse(Convert.ToString(Me.pcCpuUsed.NextValue), dblCpuUsed)

            Me.bwCpuUsed.ReportProgress(Convert.ToInt32(dblCpuUsed))
        Loop
    End Sub

    Private Sub bwMemUsed_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwMemUsed.ProgressChanged
        Me.lblMemUsedValue.Text = e.ProgressPercentage.ToString
        Me.pbMemUsed.Value = e.ProgressPercentage
    End Sub

    Private Sub bwMemUsed_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwMemUsed.DoWork
        Dim dblMemUsed As Double = 0
        Do
            If mblnClose Then
                Exit Do
            End If

            System.Threading.Thread.Sleep(500)

            ' Percentage of physical memory in use, (total − available) / total × 100, e.g. 16 GB
            ' total with 4 GB available gives 75.
            dblMemUsed = CDbl(My.Computer.Info.TotalPhysicalMemory - My.Computer.Info.AvailablePhysicalMemory) / CDbl(My.Computer.Info.TotalPhysicalMemory) * 100

            Me.bwMemUsed.ReportProgress(Convert.ToInt32(dblMemUsed))
        Loop
    End Sub

    ''' <summary>
    ''' The dialog opens with the default column values from a new clsTableColumnStartupOrder; on OK
    ''' the values are appended as a new, checked row and the tab is marked changed.
    ''' </summary>
    Private Sub btnStartupOrderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupOrderAdd.Click
        Try
            Using frmSubStartupOrderConfig As New frmSubConfig
                Dim clsTableColumn As New clsSQLiteStartupOrder.clsTableColumnStartupOrder
                frmSubStartupOrderConfig.MPValues = clsTableColumn.mdicSetDataGridViewValue

                If frmSubStartupOrderConfig.IsDisposed = False Then
                    If frmSubStartupOrderConfig.ShowDialog(Me) = DialogResult.OK Then
                        LSUpdateRowStartupOrder(frmSubStartupOrderConfig.MPValues)
                        LSStatusUpdate(enmTab.StartupOrder, True)
                    End If
                End If
            End Using
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The selected row's cells are copied into a dictionary keyed by grid column name for the
    ''' dialog. Check is not copied, and LSUpdateRowStartupOrder keeps the row's existing Check
    ''' value when it writes the edit back.
    ''' </summary>
    Private Sub btnStartupOrderEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupOrderEdit.Click
        Try
            ' Nothing happens without a selected row; only the first selected row is edited.
            If Me.dgvStartupOrder.Rows.Count = 0 OrElse Me.dgvStartupOrder.SelectedRows.Count = 0 Then Exit Sub
            Dim intIndex As Integer = Me.dgvStartupOrder.SelectedRows(0).Index
            If intIndex < 0 Then Exit Sub

            Using frmSubStartupOrderConfig As New frmSubConfig
                With Me.dgvStartupOrder.Rows(intIndex)
                    Dim clsTableColumn As New clsSQLiteStartupOrder.clsTableColumnStartupOrder
                    clsTableColumn.mdicSetDataGridViewValue.Item("Name") = Convert.ToString(.Cells("Name").Value)
                    clsTableColumn.mdicSetDataGridViewValue.Item("Command") = Convert.ToString(.Cells("Command").Value)
                    clsTableColumn.mdicSetDataGridViewValue.Item("WorkFolder") = Convert.ToString(.Cells("WorkFolder").Value)
                    clsTableColumn.mdicSetDataGridViewValue.Item("Parameter") = Convert.ToString(.Cells("Parameter").Value)
                    clsTableColumn.mdicSetDataGridViewValue.Item("WindowSize") = Convert.ToString(.Cells("WindowSize").Value)
                    clsTableColumn.mdicSetDataGridViewValue.Item("RunAs") = Convert.ToString(.Cells("RunAs").Value)
                    clsTableColumn.mdicSetDataGridViewValue.Item("TaikiKaijo") = Convert.ToString(.Cells("TaikiKaijo").Value)

                    frmSubStartupOrderConfig.MPValues = clsTableColumn.mdicSetDataGridViewValue
                End With

                If frmSubStartupOrderConfig.IsDisposed = False Then
                    If frmSubStartupOrderConfig.ShowDialog(Me) = DialogResult.OK Then
                        LSUpdateRowStartupOrder(frmSubStartupOrderConfig.MPValues, intIndex)
                        LSStatusUpdate(enmTab.StartupOrder, True)
                    End If
                End If
            End Using
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub btnStartupOrderDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupOrderDelete.Click
        Try
            If Me.dgvStartupOrder.Rows.Count = 0 OrElse Me.dgvStartupOrder.SelectedRows.Count = 0 Then Exit Sub
            Dim intIndex As Integer = Me.dgvStartupOrder.SelectedRows(0).Index
            If intIndex < 0 Then Exit Sub

            ' The confirmation defaults to No (Button2), so pressing Enter does not delete the
            ' entry.
            If MessageBox.Show( _
                "[" & Convert.ToString(Me.dgvStartupOrder.Rows(intIndex).Cells("Name").Value) & "]" & Chr(13) & Chr(10) & "を削除しますか？", "問い合わせ", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            ' The entry leaves the bound table, which takes its row off the grid. Mono's grid, told to
            ' remove a bound row itself, keeps the table and so shows the entries after it shifted.
            DirectCast(Me.dgvStartupOrder.DataSource, DataTable).Rows.RemoveAt(intIndex)
            LSStatusUpdate(enmTab.StartupOrder, True)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub btnStartupOrderSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupOrderSave.Click
        Try
            ' Writes only when the list is marked changed; see LSSave.
            LSSave(enmTab.StartupOrder)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub dgvStartupOrder_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvStartupOrder.CellDoubleClick
        Try
            ' Clicks on header cells (index −1) are ignored; any data cell opens the same dialog
            ' as the Edit button.
            If e.ColumnIndex < 0 OrElse e.RowIndex < 0 Then Exit Sub

            Me.btnStartupOrderEdit.PerformClick()
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ends any wait that polls mblnNext, and kills a Program-rule process so its WaitForExit
    ''' returns and bwRun moves on.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            mblnNext = True

            SyncLock mobjPcsLock
                If Not mpcs Is Nothing Then
                    mpcs.Kill()
                    mpcs.Dispose()
                    mpcs = Nothing
                End If
            End SyncLock
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected row with the one above it, so each click moves the entry up one place;
    ''' the first row cannot move.
    ''' </summary>
    Private Sub btnStartupOrderMoveTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupOrderMoveTop.Click
        Try
            If Me.dgvStartupOrder.RowCount = 0 OrElse Me.dgvStartupOrder.SelectedRows.Count = 0 Then Exit Sub
            Dim intStartRow As Integer = Me.dgvStartupOrder.SelectedRows(0).Index
            If intStartRow <= 0 Then Exit Sub
            LSChangeRowData(intStartRow, intStartRow - 1)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected row with the one below it; the last row cannot move down.
    ''' </summary>
    Private Sub btnStartupOrderMoveButtom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartupOrderMoveButtom.Click
        Try
            If Me.dgvStartupOrder.RowCount = 0 OrElse Me.dgvStartupOrder.SelectedRows.Count = 0 Then Exit Sub
            Dim intStartRow As Integer = Me.dgvStartupOrder.SelectedRows(0).Index
            If intStartRow < 0 OrElse Me.dgvStartupOrder.Rows.Count - 1 = intStartRow Then Exit Sub
            LSChangeRowData(intStartRow, intStartRow + 1)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub dgvStartupOrder_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles dgvStartupOrder.CellValueChanged
        Try
            ' Every value change after load marks the list dirty, including the cell swaps that
            ' LSChangeRowData makes when a row is moved.
            If mblnLoadEnd AndAlso DirectCast(sender, uscDataGridView).Name = Me.dgvStartupOrder.Name Then
                LSStatusUpdate(enmTab.StartupOrder, True)
            End If
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub dgvStartupOrder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvStartupOrder.KeyDown
        Try
            If Me.dgvStartupOrder.RowCount = 0 OrElse Me.dgvStartupOrder.SelectedRows.Count = 0 Then Exit Sub
            Dim intStartRow As Integer = Me.dgvStartupOrder.SelectedRows(0).Index
            If intStartRow < 0 Then Exit Sub

            ' Enter opens the editor and is marked handled so the grid does not also move to the
            ' next row; the numeric-keypad minus and plus keys move the entry up and down.
            Select Case e.KeyCode
                Case Keys.Enter
                    Me.btnStartupOrderEdit.PerformClick()
                    e.Handled = True
                Case Keys.Subtract
                    Me.btnStartupOrderMoveTop.PerformClick()
                Case Keys.Add
                    Me.btnStartupOrderMoveButtom.PerformClick()
            End Select
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub tsmiHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelpAbout.Click
        Try
            Using frmSubAbout As New frmSubAbout
                frmSubAbout.ShowDialog(Me)
            End Using
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub tsmiHelpHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelpHelp.Click
        Try
            clsCommon.HtmlHelp(clsCommon.GetDesktopWindow, ".\StartupOrder.chm", 1, 0)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    Private Sub tsmiCreateShortcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCreateShortcut.Click
        Try
            clsCommon.MSCreateSortcut()
            ' The message is shown only when MSCreateSortcut returns without throwing.
            MessageBox.Show("ショートカットを[スタートアップ]に登録しました。", "StartupOrder - 情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Releases the database helper once the form is gone; the Nothing check keeps a second call
    ''' harmless.
    ''' </summary>
    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Not mclsSQLite Is Nothing Then
            mclsSQLite.Dispose()
            mclsSQLite = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the caller may go ahead. If nothing relevant is dirty there is no
    ''' question. No discards the changes, and Cancel returns False. Yes saves, then still returns
    ''' False while a relevant flag stays set, e.g. closing after an edit when MFSetStartupOrder
    ''' returns False keeps the form open.
    ''' </summary>
    Private Function LFCheckHenko(ByVal penmTab As enmTab) As Boolean
        Dim blnReturn As Boolean = False
        Dim strUpdateTabName As String = String.Empty

        ' Both dirty tabs are named together only for All; otherwise the StartupOrder tab takes
        ' precedence, and the Startup tab is named only when it alone is dirty.
        If penmTab = enmTab.All AndAlso mblnUpdateStartupOrder AndAlso mblnUpdateWindowsStartup Then
            strUpdateTabName = "[StartupOrder]タブ、[スタートアップ]タブ"
        ElseIf (penmTab = enmTab.All OrElse penmTab = enmTab.StartupOrder) AndAlso mblnUpdateStartupOrder Then
            strUpdateTabName = "[StartupOrder]タブ"
        ElseIf penmTab = enmTab.All OrElse penmTab = enmTab.WindowsStartup Then
            If mblnUpdateWindowsStartup Then strUpdateTabName = "[スタートアップ]タブ"
        End If

        If Not String.IsNullOrEmpty(strUpdateTabName) Then
            ' The default button is Cancel (Button3), so pressing Enter keeps the current state.
            Select Case MessageBox.Show(strUpdateTabName & "の内容が変更されています。" & Chr(13) & Chr(10) & "保存しますか？", "StartupOrder - 問い合わせ", _
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                Case Windows.Forms.DialogResult.Cancel
                    Exit Function
                Case Windows.Forms.DialogResult.Yes
                    LSSave(penmTab)
                    ' LSSave clears a flag only after a successful write, so a flag still set here
                    ' means that tab was not saved.
                    If (penmTab = enmTab.All AndAlso (mblnUpdateStartupOrder OrElse mblnUpdateWindowsStartup)) OrElse _
                        (penmTab = enmTab.StartupOrder AndAlso mblnUpdateStartupOrder) OrElse _
                        (penmTab = enmTab.WindowsStartup AndAlso mblnUpdateWindowsStartup) Then Exit Function
                    blnReturn = True
                Case Windows.Forms.DialogResult.No
                    blnReturn = True
            End Select
        Else
            blnReturn = True
        End If

        Return blnReturn
    End Function

    ''' <summary>
    ''' True sets up edit mode: the editing buttons and the shortcut menu are shown, and the Next
    ''' button, gauges and countdown are hidden. False sets up run mode, with the reverse visibility
    ''' and the grid disabled so rows cannot change while bwRun reads them.
    ''' </summary>
    Private Sub LSInit(ByVal pblnNoRun As Boolean)
        '一般処理用
        Me.btnStartupOrderMoveTop.Visible = pblnNoRun
        Me.btnStartupOrderMoveButtom.Visible = pblnNoRun
        Me.btnStartupOrderSave.Visible = pblnNoRun
        Me.btnStartupOrderAdd.Visible = pblnNoRun
        Me.btnStartupOrderEdit.Visible = pblnNoRun
        Me.btnStartupOrderDelete.Visible = pblnNoRun

        '実行時用
        Me.btnNext.Visible = Not pblnNoRun
        Me.dgvStartupOrder.Enabled = pblnNoRun

        Me.lblCpuUsed.Visible = Not pblnNoRun
        Me.lblCpuUsedValue.Visible = Not pblnNoRun
        Me.lblCpuUsedPercent.Visible = Not pblnNoRun
        Me.pbCpuUsed.Visible = Not pblnNoRun
        Me.lblMemUsed.Visible = Not pblnNoRun
        Me.lblMemUsedValue.Visible = Not pblnNoRun
        Me.lblMemUsedPercent.Visible = Not pblnNoRun
        Me.pbMemUsed.Visible = Not pblnNoRun
        Me.lblEndSecond.Visible = Not pblnNoRun
        Me.txtEndSecond.Visible = Not pblnNoRun
        Me.lblEndSecondSecond.Visible = Not pblnNoRun

        Me.tsmiCreateShortcut.Visible = pblnNoRun
    End Sub

    ''' <summary>
    ''' Swaps two adjacent rows value by value across all columns. The selected row is first copied
    ''' as strings, so the row it moves to receives string values, e.g. the Check cell becomes
    ''' "True".
    ''' </summary>
    Private Sub LSChangeRowData(ByVal pintRowSelect As Integer, ByVal pintRowChenge As Integer)
        '移動
        '入れ替え前の行をコールレクションに複写
        Dim clcRowData As New ObjectModel.Collection(Of String)
        For intColumn As Integer = 0 To Me.dgvStartupOrder.Columns.Count - 1
            clcRowData.Add(Convert.ToString(Me.dgvStartupOrder.Rows(pintRowSelect).Cells(intColumn).Value))
        Next

        '入れ替え処理
        For intColumn As Integer = 0 To Me.dgvStartupOrder.Columns.Count - 1
            ' The selected row takes the neighbour's values first, which is why its own values had
            ' to be copied out beforehand.
            Me.dgvStartupOrder.Rows(pintRowSelect).Cells(intColumn).Value = Me.dgvStartupOrder.Rows(pintRowChenge).Cells(intColumn).Value
        Next

        If Not clcRowData Is Nothing Then
            For intMoveCell As Integer = 0 To clcRowData.Count - 1
                Me.dgvStartupOrder.Rows(pintRowChenge).Cells(intMoveCell).Value = clcRowData(intMoveCell)
            Next
        End If

        clcRowData = Nothing

        '移動後の選択行を、初期行に選択する(移動した行が選択状態にする)
        Me.dgvStartupOrder.ClearSelection()
        Me.dgvStartupOrder.Rows(pintRowChenge).Selected = True
    End Sub

    ''' <summary>
    ''' Only the StartupOrder list is written, and only when it is dirty; the flag is cleared only
    ''' when MFSetStartupOrder returns True, which LFCheckHenko relies on to detect a failed save.
    ''' </summary>
    Private Sub LSSave(ByVal penmTab As enmTab)
        '設定内容を処理？
        If penmTab = enmTab.All OrElse penmTab = enmTab.StartupOrder Then
            If mblnUpdateStartupOrder AndAlso mclsSQLite.MFSetStartupOrder(Me.dgvStartupOrder) Then LSStatusUpdate(enmTab.StartupOrder, False)
        End If
    End Sub

    ''' <summary>
    ''' An index of −1 means a new row, which is always checked and is appended only after all its
    ''' values are set. A given index updates that row in place and keeps its Check value.
    ''' </summary>
    Private Sub LSUpdateRowStartupOrder(ByVal pdicValues As Dictionary(Of String, Object), Optional ByVal pintIndex As Integer = -1)
        Dim dtbTmpMainData As DataTable = DirectCast(Me.dgvStartupOrder.DataSource, DataTable)
        Dim drvTmp As DataRow = Nothing

        If pintIndex = -1 Then
            drvTmp = dtbTmpMainData.NewRow
            pdicValues.Item("Check") = True
        Else
            drvTmp = dtbTmpMainData.Rows(pintIndex)
            pdicValues.Item("Check") = drvTmp("Check")
        End If

        ' Each dictionary key is written to the column of the same name, so every key must be a
        ' column of the bound DataTable.
        For Each strKey As String In pdicValues.Keys
            drvTmp.Item(strKey) = pdicValues.Item(strKey)
        Next

        If pintIndex = -1 Then dtbTmpMainData.Rows.Add(drvTmp)
    End Sub

    ''' <summary>
    ''' Sets the tab's dirty flag; for the StartupOrder tab it also rewrites the caption of tab page
    ''' 0, e.g. "* StartupOrder" while dirty and "StartupOrder" after a save.
    ''' </summary>
    Private Sub LSStatusUpdate(ByVal penmTab As enmTab, ByVal pblnUpdate As Boolean)
        Dim strChar As String = String.Empty
        If pblnUpdate Then strChar = "* "

        Select Case penmTab
            Case enmTab.StartupOrder
                mblnUpdateStartupOrder = pblnUpdate
                Me.tabMain.TabPages(0).Text = strChar & clsTabName.mcstrStartupOrder
            Case enmTab.WindowsStartup
                mblnUpdateWindowsStartup = pblnUpdate
        End Select
    End Sub
End Class
