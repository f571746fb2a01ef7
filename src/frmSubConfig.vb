' Edits one launch entry. The caller hands in a string-keyed dictionary through MPValues, and Load
' copies its values into the controls. The OK button checks the fields with LFCheck(True), writes
' the control values back into that same dictionary and closes with DialogResult.OK. The
' wait-release setting is kept as one semicolon-separated string under the key TaikiKaijo: its
' first field picks a radio button, the remaining fields fill the up-down boxes, and OK rebuilds
' the string in the same layout. The test-run button checks only the command and work folder with
' LFCheck(False), then passes the current, unsaved control values to clsCommon.MFRun. The browse
' buttons and drag-and-drop handlers only fill the command and work-folder boxes, and keep the old
' text on cancel or on a drop of the wrong kind.
Option Explicit On
Option Strict On
''' <summary>[オプション]→[設定]フォーム</summary>
Public Class frmSubConfig


#Region "  宣言部  "
    ''' <summary>値(受け渡し)</summary>
    Private mdicValues As Dictionary(Of String, Object)
#End Region

#Region "  公開処理  "
    ''' <summary>値(受け渡し)</summary>
    Public Property MPValues() As Dictionary(Of String, Object)
        Get
            Return mdicValues
        End Get
        Set(ByVal value As Dictionary(Of String, Object))
            ' Must be set before the form loads, because Load reads the keys Name, Command,
            ' WorkFolder, Parameter, WindowSize, RunAs and TaikiKaijo from it. A missing key or a
            ' Nothing dictionary throws inside Load and is reported by its Catch.
            mdicValues = value
        End Set
    End Property
#End Region

#Region "  Windowsフォームに関する処理  "

#Region "load"
    ''' <summary>load</summary>
    Private Sub frmSubConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '実行時の大きさコンボボックス
            With Me.cboWindowSize
                .DataSource = LFGetWindowSize()
                ' The key column holds the stored value and the name column the shown label, so
                ' SelectedValue reads and writes the same strings that are kept in the dictionary.
                .ValueMember = "key"
                .DisplayMember = "name"
            End With

            '名前
            Me.txtName.Text = Convert.ToString(mdicValues("Name"))
            'コマンド
            Me.txtCommand.Text = Convert.ToString(mdicValues("Command"))
            '作業フォルダ
            Me.txtWorkFolder.Text = Convert.ToString(mdicValues("WorkFolder"))
            'パラメータ
            Me.txtParameter.Text = Convert.ToString(mdicValues("Parameter"))
            '実行時の大きさ
            Dim strWindowSize As String = Convert.ToString(mdicValues("WindowSize"))
            ' Only the four keys in the LFGetWindowSize table are accepted. Any other value,
            ' including an empty one from a new entry, falls back to Normal, so the combo always
            ' has a selection.
            Select Case strWindowSize
                Case "Hidden", "Normal", "Minimized", "Maximized"
                    '選択一致
                    Me.cboWindowSize.SelectedValue = strWindowSize
                Case Else
                    '標準選択
                    Me.cboWindowSize.SelectedValue = "Normal"
            End Select
            '管理者として実行
            Dim strRunAs As String = Convert.ToString(mdicValues("RunAs"))
            ' Only the exact text Checked ticks the box; any other value leaves it in its designer
            ' state. OK writes back either Checked or an empty string.
            Select Case strRunAs
                Case "Checked"
                    Me.cbxRunAs.Checked = True
            End Select

            '待機解除設定
            ' Mono draws no text in a right-aligned up-down box, so there the numbers go left.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                For Each nud As NumericUpDown In {Me.nudSecondSecond, Me.nudCpuMemSecondCpu, Me.nudCpuMemSecondMem, Me.nudCpuMemSecond}
                    nud.TextAlign = HorizontalAlignment.Left
                Next
            End If
            '秒数を設定
            Me.nudSecondSecond.Text = "5"
            Me.nudCpuMemSecondCpu.Text = "30"
            Me.nudCpuMemSecondMem.Text = "30"
            Me.nudCpuMemSecond.Text = "5"

            'DB情報→フォーム
            Select Case Convert.ToString(mdicValues("TaikiKaijo"))
                Case String.Empty
                    'ok
                Case Else
                    ' The layout mirrors btnOk_Click: a kind name, then its numbers. For example,
                    ' CpuMemSecond;30;30;5 gives CPU 30, memory 30 and 5 seconds, while Second;10
                    ' puts 10 in the seconds box.
                    Dim straValues() As String = Split(Convert.ToString(mdicValues("TaikiKaijo")), ";")
                    Select Case straValues(0)
                        Case "None"
                            Me.rbnNone.Checked = True
                        Case "Program"
                            Me.rbnProgram.Checked = True
                        Case "Second"
                            Me.rbnSecond.Checked = True
                            Dim intSetValue As Integer = 0
                            If Integer.TryParse(straValues(1), intSetValue) Then
                                Me.nudSecondSecond.Text = Convert.ToString(intSetValue)
                            Else
                                'ok不正な場合標準値
                            End If
                        ' CpuSecond carries two numbers, the CPU value and then the seconds. For
                        ' example, CpuSecond;40;5 sets CPU to 40 and seconds to 5, and leaves the
                        ' memory box at its default of 30.
                        Case "CpuSecond"
                            '両方(CPUのみ)
                            Me.rbnCpuMemSecond.Checked = True
                            Me.cbxCpuMemSecondCpu.Checked = True
                            '待機解除カスタムコントロール
                            Dim intSetValueCpu As Integer = 0
                            Dim intSetValueMem As Integer = 0
                            If Integer.TryParse(straValues(1), intSetValueCpu) Then
                                Me.nudCpuMemSecondCpu.Text = Convert.ToString(intSetValueCpu)
                            Else
                                'ok不正な場合標準値
                            End If
                            If Integer.TryParse(straValues(2), intSetValueMem) Then
                                Me.nudCpuMemSecond.Text = Convert.ToString(intSetValueMem)
                            Else
                                'ok不正な場合標準値
                            End If
                        ' MemSecond also carries two numbers: the first goes to the memory box and
                        ' the second to the seconds box. For example, MemSecond;50;8 gives memory
                        ' 50 and 8 seconds.
                        Case "MemSecond"
                            '両方(Memのみ)
                            Me.rbnCpuMemSecond.Checked = True
                            Me.cbxCpuMemSecondMem.Checked = True
                            '待機解除カスタムコントロール
                            Dim intSetValueCpu As Integer = 0
                            Dim intSetValueMem As Integer = 0
                            If Integer.TryParse(straValues(1), intSetValueCpu) Then
                                Me.nudCpuMemSecondMem.Text = Convert.ToString(intSetValueCpu)
                            Else
                                'ok不正な場合標準値
                            End If
                            If Integer.TryParse(straValues(2), intSetValueMem) Then
                                Me.nudCpuMemSecond.Text = Convert.ToString(intSetValueMem)
                            Else
                                'ok不正な場合標準値
                            End If
                        ' The three-number form fills CPU, memory and seconds in that order, which
                        ' is the order OK joins them.
                        Case "CpuMemSecond"
                            '両方
                            Me.rbnCpuMemSecond.Checked = True
                            Me.cbxCpuMemSecondCpu.Checked = True
                            Me.cbxCpuMemSecondMem.Checked = True
                            '待機解除カスタムコントロール
                            Dim intSetValueCpu As Integer = 0
                            Dim intSetValueMem As Integer = 0
                            Dim intSetValueSecond As Integer = 0
                            If Integer.TryParse(straValues(1), intSetValueCpu) Then
                                Me.nudCpuMemSecondCpu.Text = Convert.ToString(intSetValueCpu)
                            Else
                                'ok不正な場合標準値
                            End If
                            If Integer.TryParse(straValues(2), intSetValueMem) Then
                                Me.nudCpuMemSecondMem.Text = Convert.ToString(intSetValueMem)
                            Else
                                'ok不正な場合標準値
                            End If
                            If Integer.TryParse(straValues(3), intSetValueSecond) Then
                                Me.nudCpuMemSecond.Text = Convert.ToString(intSetValueSecond)
                            Else
                                'ok不正な場合標準値
                            End If
                        Case "NextButton"
                            Me.rbnNextButton.Checked = True
                        Case Else
                            'ない場合
                            Me.rbnNone.Checked = True
                    End Select
            End Select

        Catch ex As Exception
            ' An exception while filling the controls, such as a missing dictionary key, stops the
            ' rest of Load and is shown through clsCommon. Controls set before that point keep
            ' their values.
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

#Region "ok"
    ''' <summary>ok</summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            'チェック
            If Me.LFCheck(True) = False Then Exit Sub

            '名前
            mdicValues("Name") = txtName.Text
            'コマンド
            mdicValues("Command") = txtCommand.Text
            '作業フォルダ
            mdicValues("WorkFolder") = txtWorkFolder.Text
            'パラメータ
            mdicValues("Parameter") = txtParameter.Text
            '実行時の大きさ
            mdicValues("WindowSize") = Convert.ToString(Me.cboWindowSize.SelectedValue)
            '管理者として実行
            Dim strRunAs As String = String.Empty
            ' Stored as the marker text Checked or as an empty string, which is the same form Load
            ' looks for.
            If Me.cbxRunAs.Checked Then strRunAs = "Checked"
            mdicValues("RunAs") = strRunAs
            '待機解除設定


            'フォーム→DB情報
            Dim strTaikiKaijo As String = String.Empty
            ' Radio buttons are tested in a fixed order to build the string Load parses. For
            ' example, with only CPU ticked, 40 in the CPU box and 5 in the seconds box, the
            ' result is CpuSecond;40;5.
            If Me.rbnNone.Checked Then
                strTaikiKaijo = "None"
            ElseIf Me.rbnProgram.Checked Then
                strTaikiKaijo = "Program"
            ElseIf Me.rbnSecond.Checked Then
                strTaikiKaijo = "Second;" & Me.nudSecondSecond.Text
            ElseIf Me.rbnCpuMemSecond.Checked Then
                ' LFCheck(True) has already refused the case where neither box is ticked, so one
                ' of the three branches below always matches here.
                If Me.cbxCpuMemSecondCpu.Checked AndAlso Me.cbxCpuMemSecondMem.Checked Then
                    '両方(cpu+mem)
                    strTaikiKaijo = "CpuMemSecond;" & Me.nudCpuMemSecondCpu.Text _
                    & ";" & Me.nudCpuMemSecondMem.Text & ";" & Me.nudCpuMemSecond.Text
                ElseIf Me.cbxCpuMemSecondCpu.Checked Then
                    '両方(cpu)
                    strTaikiKaijo = "CpuSecond;" & Me.nudCpuMemSecondCpu.Text _
                    & ";" & Me.nudCpuMemSecond.Text
                ElseIf Me.cbxCpuMemSecondMem.Checked Then
                    '両方(mem)
                    strTaikiKaijo = "MemSecond;" & Me.nudCpuMemSecondMem.Text _
                    & ";" & Me.nudCpuMemSecond.Text
                Else
                    '未選択
                End If
            ElseIf Me.rbnNextButton.Checked Then
                strTaikiKaijo = "NextButton"
            Else
                'ない場合
            End If
            ' If no radio button is checked, the empty string is stored, and Load then sets no
            ' radio button when it reads it back.
            mdicValues("TaikiKaijo") = strTaikiKaijo

            'ok
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' DialogResult is set to OK just before closing; this is the only place in the form
            ' that sets OK, which lets the caller tell a saved edit from a cancel.
            Me.Close()

        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

#Region "cancel"
    ''' <summary>cancel</summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Closes without touching mdicValues or setting DialogResult to OK, so the caller's
            ' dictionary keeps its earlier values.
            Me.Close()

        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

#Region "コマンド"
    ''' <summary>コマンドDragEnter</summary>
    Private Sub txtCommand_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCommand.DragEnter
        'ファイルのドラッグのみ許可。
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Copy is offered for any file-system drop, folders included; the drop handler decides
            ' whether the item is usable.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>コマンドDragDrop</summary>
    Private Sub txtCommand_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtCommand.DragDrop
        Dim strFiles() As String
        strFiles = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Only the first dropped item is used, and only if it is an existing file. A folder or a
        ' path to nothing leaves the text unchanged.
        If System.IO.File.Exists(strFiles(0)) Then
            Me.txtCommand.Text = strFiles(0)
        End If
    End Sub

    ''' <summary>コマンド参照クリック</summary>
    Private Sub btnCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCommand.Click
        Try
            Dim ccolFileNames As New ObjectModel.Collection(Of String)
            ccolFileNames = LFShowOpenFileDialog(String.Empty, Me.txtCommand.Text)
            If ccolFileNames Is Nothing OrElse ccolFileNames.Count = 0 Then Exit Sub

            ' If the dialog is cancelled, the helper returns the current text as its only item, so
            ' the box is rewritten with the same value. An empty collection means the dialog was
            ' cancelled with an empty box.
            Me.txtCommand.Text = ccolFileNames.Item(0)

        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

#Region "作業フォルダ"
    ''' <summary>作業フォルダDragEnter</summary>
    Private Sub txtWorkFolder_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtWorkFolder.DragEnter
        'ファイルのドラッグのみ許可。
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>作業フォルダDragDrop</summary>
    Private Sub txtWorkFolder_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtWorkFolder.DragDrop
        Dim strFiles() As String
        strFiles = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        ' Works like the command drop, but accepts only an existing directory.
        If System.IO.Directory.Exists(strFiles(0)) Then
            Me.txtWorkFolder.Text = strFiles(0)
        End If
    End Sub

    ''' <summary>作業フォルダ参照クリック</summary>
    Private Sub btnWorkFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorkFolder.Click
        Try
            Dim strFolderName As String = String.Empty
            ' The current text serves as both the start folder and the cancel result, so
            ' cancelling returns it unchanged. An empty box starts from Application.StartupPath
            ' and returns empty on cancel, which the next line treats as nothing to do.
            strFolderName = LFSelectFolderDialog("作業フォルダを選択してください。", Me.txtWorkFolder.Text, Me.txtWorkFolder.Text, False)
            If strFolderName = String.Empty Then Exit Sub

            Me.txtWorkFolder.Text = strFolderName

        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

#Region "起動テスト"
    ''' <summary>起動テスト</summary>
    Private Sub btnTestRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestRun.Click
        Try
            ' The partial check skips the name and the wait-release fields, since a test run needs
            ' only an existing command and a work folder that is either empty or valid.
            If Me.LFCheck(False) = False Then Exit Sub

            Dim strRunAs As String = String.Empty
            If Me.cbxRunAs.Checked Then strRunAs = "Checked"
            ' Uses the live control values rather than mdicValues, so a test can run before OK,
            ' and nothing in this handler writes to the dictionary.
            clsCommon.MFRun(Me.txtCommand.Text, Me.txtWorkFolder.Text, _
            Me.txtParameter.Text, Convert.ToString(Me.cboWindowSize.SelectedValue), strRunAs)

        Catch ex As Exception
            clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub
#End Region

#End Region

#Region "  非公開処理  "

#Region "実行時の大きさ"
    ''' <summary>実行時の大きさ</summary>
    Private Function LFGetWindowSize() As DataTable
        'WindowSize
        Dim ctblWindowSize As New DataTable
        ' The primary key keeps the window-size keys unique; adding a duplicate key would throw.
        Dim ccolKey As DataColumn = ctblWindowSize.Columns.Add("key", GetType(String))
        ctblWindowSize.Columns.Add("name", GetType(String))
        ctblWindowSize.PrimaryKey = New DataColumn() {ccolKey}

        Dim crowWork As DataRow
        crowWork = ctblWindowSize.NewRow
        ' These four keys are the only values Load accepts for WindowSize, and they are what OK
        ' stores back.
        crowWork.Item("key") = "Hidden"
        crowWork.Item("name") = "非表示"
        ctblWindowSize.Rows.Add(crowWork)
        crowWork = ctblWindowSize.NewRow
        crowWork.Item("key") = "Normal"
        crowWork.Item("name") = "通常のウィンドウ"
        ctblWindowSize.Rows.Add(crowWork)
        crowWork = ctblWindowSize.NewRow
        crowWork.Item("key") = "Minimized"
        crowWork.Item("name") = "最小化"
        ctblWindowSize.Rows.Add(crowWork)
        crowWork = ctblWindowSize.NewRow
        crowWork.Item("key") = "Maximized"
        crowWork.Item("name") = "最大化"
        ctblWindowSize.Rows.Add(crowWork)

        Return ctblWindowSize
    End Function
#End Region

#Region "check"
    ''' <summary>check</summary>
    Private Function LFCheck(ByVal pblnFull As Boolean) As Boolean
        '名前
        If pblnFull = True AndAlso Me.txtName.Text = String.Empty Then
            'ng
            MessageBox.Show("名前が未入力です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Each failed check shows a message, moves focus to the control at fault and returns
            ' False at once. Only the first problem is reported, in the order name, command,
            ' folder, wait settings.
            Me.txtName.Focus()
            Return False
        End If

        'コマンド
        If Me.txtCommand.Text = String.Empty Then
            'ng
            MessageBox.Show("コマンドが未入力です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtCommand.Focus()
            Return False
        End If
        ' The command must be an existing file, not just any text, so a folder path or a path to
        ' nothing is rejected.
        If System.IO.File.Exists(Me.txtCommand.Text) = False Then
            'ng
            MessageBox.Show("コマンドが不正です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtCommand.Focus()
            Return False
        End If

        '作業フォルダ
        If Me.txtWorkFolder.Text <> String.Empty Then
            '入力済
            If System.IO.Directory.Exists(Me.txtWorkFolder.Text) = False Then
                'ng
                MessageBox.Show("作業フォルダが不正です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' An empty work folder is allowed and skips this test; a non-empty one must name
                ' an existing directory.
                Me.txtWorkFolder.Focus()
                Return False
            End If
        End If

        '待機解除設定
        If pblnFull = True Then
            '全部チェック
            If Me.rbnSecond.Checked AndAlso Me.nudSecondSecond.Text = String.Empty Then
                'ng
                MessageBox.Show("秒数が未入力です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Wait-release fields are checked only in full mode, and only for empty box text;
                ' their numeric ranges are not checked here.
                Me.nudSecondSecond.Focus()
                Return False
            End If
            If Me.rbnCpuMemSecond.Checked Then
                If Me.cbxCpuMemSecondCpu.Checked = False AndAlso Me.cbxCpuMemSecondMem.Checked = False Then
                    'ng
                    MessageBox.Show("CPU使用率、メモリ使用率の両方が未チェックです。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' With the CPU/memory option, at least one of the two boxes must be ticked, so
                    ' the string built by OK always has a kind to write.
                    Me.cbxCpuMemSecondCpu.Focus()
                    Return False
                End If
                If Me.cbxCpuMemSecondCpu.Checked AndAlso Me.nudCpuMemSecondCpu.Text = String.Empty Then
                    'ng
                    MessageBox.Show("CPU使用率が未入力です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.nudCpuMemSecondCpu.Focus()
                    Return False
                End If
                If Me.cbxCpuMemSecondMem.Checked AndAlso Me.nudCpuMemSecondMem.Text = String.Empty Then
                    'ng
                    MessageBox.Show("メモリ使用率が未入力です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.nudCpuMemSecondMem.Focus()
                    Return False
                End If
                If Me.nudCpuMemSecond.Text = String.Empty Then
                    'ng
                    MessageBox.Show("秒数が未入力です。", "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The seconds box is required for every CPU/memory variant, because each
                    ' stored form ends with it.
                    Me.nudCpuMemSecond.Focus()
                    Return False
                End If
            End If
        End If

        'ok
        Return True
    End Function
#End Region

#Region "ファイル選択ダイアログ"
    ''' <summary>ファイル選択ダイアログ</summary>
    ''' <param name="pstrTitle">タイトル</param>
    ''' <param name="pstrBeforeFileName">入力文字列</param>
    ''' <param name="pstrFileName">初期表示ファイル名(省略可)</param>
    ''' <param name="pstrFilter">フィルタ文字列「コメント|指定文字列」。例「Text(*.txt)|*.txt」</param>
    ''' <param name="pstrSelectedPath">初期表示パス(省略可)</param>
    ''' <param name="pblnMultiselect">複数選択(省略可)。既定値:False</param>
    ''' <returns>ファイル名(コレクション)</returns>
    Private Function LFShowOpenFileDialog(ByVal pstrTitle As String, _
    ByVal pstrBeforeFileName As String, _
    Optional ByVal pstrFileName As String = "", _
    Optional ByVal pstrFilter As String = "すべてのファイル(*.*)|*.*", _
    Optional ByVal pstrSelectedPath As String = "", _
    Optional ByVal pblnMultiselect As Boolean = False) As ObjectModel.Collection(Of String)
        ' A collection is always returned, never Nothing. It is empty only when the dialog is
        ' cancelled and pstrBeforeFileName is empty.
        Dim ccolFileNames As New ObjectModel.Collection(Of String)

        '引数の初期値チェック
        If String.IsNullOrEmpty(pstrTitle) Then pstrTitle = "開くファイルを選択してください。"
        ' btnCommand_Click passes an empty title and no start path, so from there both defaults
        ' apply: the standard title and the program's startup folder.
        If String.IsNullOrEmpty(pstrSelectedPath) Then pstrSelectedPath = Application.StartupPath

        'ダイアログクラスインスタンス生成
        Dim copfOpenFile As New OpenFileDialog

        '各種設定
        'ファイル名プロパティの初期表示するファイル名
        copfOpenFile.FileName = pstrFileName
        '初期表示パス
        copfOpenFile.InitialDirectory = pstrSelectedPath
        'フィルタプロパティ
        copfOpenFile.Filter = pstrFilter
        '初期表示のフィルターIndex位置(フィルタ1つの時はこれで設定してます。)
        copfOpenFile.FilterIndex = 1
        '見出し
        copfOpenFile.Title = pstrTitle
        '表示されているディレクトリをフォームを閉じるときに現在のディレクトリに復元するかどうか
        copfOpenFile.RestoreDirectory = True
        'ファイルが存在しない場合、警告メッセージを表示するかどうか
        copfOpenFile.CheckFileExists = True
        'パスが存在しない場合、警告メッセージを表示するかどうか
        copfOpenFile.CheckPathExists = True
        '複数選択するかどうか
        copfOpenFile.Multiselect = pblnMultiselect

        'ダイアログを表示する
        Dim coDialogResult As DialogResult = copfOpenFile.ShowDialog()
        ' On OK, every chosen name is added (just one unless Multiselect is on). Otherwise the
        ' previous text stands in as the single result, so the caller can assign it without a
        ' separate cancel check.
        If coDialogResult = Windows.Forms.DialogResult.OK Then
            'okの場合
            'ファイル選択したパスをオブジェクトに設定する
            Dim strFileName As String
            For Each strFileName In copfOpenFile.FileNames
                ccolFileNames.Add(strFileName)
            Next
        Else
            'ng
            '入力されている値
            If String.IsNullOrEmpty(pstrBeforeFileName) = False Then ccolFileNames.Add(pstrBeforeFileName)
        End If
        'リソース解放
        copfOpenFile.Dispose()

        Return ccolFileNames
    End Function
#End Region

#Region "フォルダ選択ダイアログ"
    ''' <summary>フォルダ選択ダイアログ</summary>
    ''' <param name="pstrTitle">指示メッセージ</param>
    ''' <param name="pstrBeforeFolderName">入力文字列</param>
    ''' <param name="pstrSelectedPath">初期パス(省略可)</param>
    ''' <param name="pblnShowNewFolderButton">[新規フォルダ作成]ボタンを表示(省略可)。既定値:True</param>
    ''' <returns>フォルダ名</returns>
    Private Function LFSelectFolderDialog(ByVal pstrTitle As String, _
    ByVal pstrBeforeFolderName As String, _
    Optional ByVal pstrSelectedPath As String = "", _
    Optional ByVal pblnShowNewFolderButton As Boolean = True) As String
        Dim cstrReturnText As String = String.Empty

        '引数の初期値チェック
        If String.IsNullOrEmpty(pstrTitle) Then pstrTitle = "フォルダを指定してください。"
        ' btnWorkFolder_Click passes the current text as the start path, so this default applies
        ' only when the box is empty.
        If String.IsNullOrEmpty(pstrSelectedPath) Then pstrSelectedPath = Application.StartupPath

        'ダイアログクラスのインスタンスを生成
        Dim copfFolder As New FolderBrowserDialog

        '各種設定
        '説明文
        copfFolder.Description = pstrTitle
        'ルートフォルダを決定（必ず指定）
        copfFolder.RootFolder = Environment.SpecialFolder.Desktop
        '最初に選択するフォルダの名前を、絶対パスで指定
        copfFolder.SelectedPath = pstrSelectedPath
        '[新しいフォルダを作成する]ボタンの表示・非表示
        copfFolder.ShowNewFolderButton = pblnShowNewFolderButton

        'ダイアログを表示する
        Dim coDialogResult As DialogResult = copfFolder.ShowDialog
        ' Cancel returns pstrBeforeFolderName instead of an empty string, so the caller can assign
        ' the result and keep the box's old value.
        If coDialogResult = Windows.Forms.DialogResult.OK Then
            'okの場合
            cstrReturnText = copfFolder.SelectedPath
        Else
            'ngの場合
            cstrReturnText = pstrBeforeFolderName
        End If
        'リソース解放
        copfFolder.Dispose()

        Return cstrReturnText
    End Function
#End Region

#End Region

End Class
