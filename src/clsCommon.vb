''' <summary>共通処理</summary>
Public Module clsCommon

#Region "変数定義"
    ''' <summary>実行ファイルのバージョン情報(frmMain_Load で設定)</summary>
    Public gfviVersion As FileVersionInfo
#End Region

#Region "列挙型"
    ''' <summary>メッセージ表示モード</summary>
    Public Enum genmMessageMode
        ''' <summary>
        ''' The only mode; MSShowExceptionMessage shows a box just for this value.
        ''' </summary>
        Exception
    End Enum

    ''' <summary>bwRun の ReportProgress の UserState</summary>
    Public Enum genmReportProgressMode
        UpdateRowSelected
        UpdateEndSecond
    End Enum
#End Region

#Region "API定義"
    ''' <summary>HTML Help API</summary>
    Public Declare Ansi Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwndCaller As IntPtr, ByVal pszFile As String, ByVal uCommand As Integer, ByVal dwData As IntPtr) As IntPtr

    ''' <summary>デスクトップウィンドウのハンドルを取得</summary>
    Public Declare Function GetDesktopWindow Lib "user32.dll" () As IntPtr
#End Region

#Region "公開処理"
    ''' <summary>例外をメッセージボックスで表示する</summary>
    ''' <param name="penmMode">表示モード</param>
    ''' <param name="pexException">例外</param>
    Public Sub MSShowExceptionMessage(ByVal penmMode As genmMessageMode, ByVal pexException As Exception)
        ' Any other mode value shows nothing, since there is no Case Else.
        Select Case penmMode
            Case genmMessageMode.Exception
                ' Only the exception's Message is shown; its type and stack trace are left out.
                MessageBox.Show(pexException.Message, "StartupOrder - エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub

    ''' <summary>コマンドを起動する</summary>
    ''' <param name="pstrCommand">コマンド</param>
    ''' <param name="pstrWorkFolder">作業フォルダ(空の場合は既定)</param>
    ''' <param name="pstrParameter">パラメータ</param>
    ''' <param name="pstrWindowSize">実行時の大きさ(Hidden, Normal, Minimized, Maximized)</param>
    ''' <param name="pstrRunAs">"Checked" の場合は管理者として実行</param>
    ''' <returns>起動したプロセス</returns>
    Public Function MFRun(ByVal pstrCommand As String, ByVal pstrWorkFolder As String, ByVal pstrParameter As String, _
                          ByVal pstrWindowSize As String, ByVal pstrRunAs As String) As Process
        Dim psiInfo As New ProcessStartInfo(pstrCommand, pstrParameter)
        ' In VB a Nothing folder also compares equal to String.Empty, so both leave
        ' WorkingDirectory unset and the process starts in the default folder.
        If pstrWorkFolder <> String.Empty Then psiInfo.WorkingDirectory = pstrWorkFolder
        ' Only the three exact names change the style; any other text, such as "Huge" or an empty
        ' string, gives a normal window.
        Select Case pstrWindowSize
            Case "Hidden"
                psiInfo.WindowStyle = ProcessWindowStyle.Hidden
            Case "Minimized"
                psiInfo.WindowStyle = ProcessWindowStyle.Minimized
            Case "Maximized"
                psiInfo.WindowStyle = ProcessWindowStyle.Maximized
            Case Else
                psiInfo.WindowStyle = ProcessWindowStyle.Normal
        End Select
        ' Elevation is asked through the runas verb only for the exact text "Checked"; an empty
        ' string runs unelevated.
        If pstrRunAs = "Checked" Then psiInfo.Verb = "runas"
        ' Start failures, such as a missing command, reach the caller as exceptions; Process.Start
        ' may also return Nothing when no new process is started.
        Return Process.Start(psiInfo)
    End Function

    ''' <summary>スタートアップフォルダに /run で起動するショートカットを登録する</summary>
    Public Sub MSCreateSortcut()
        ' Late-bound COM object, so the member calls below are resolved by name at run time and
        ' need Option Strict Off.
        Dim objShell As Object = CreateObject("WScript.Shell")
        ' A fixed file name in the user's Startup folder, so repeated calls write the same
        ' shortcut.
        Dim objShortcut As Object = objShell.CreateShortcut( _
            IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Startup), "StartupOrder.lnk"))
        objShortcut.TargetPath = Application.ExecutablePath
        objShortcut.Arguments = "/run"
        objShortcut.WorkingDirectory = Application.StartupPath
        ' No file exists until Save; setting the properties alone writes nothing.
        objShortcut.Save()
    End Sub
#End Region

End Module
