' Wraps one SQLite database file so that derived classes can run parameterized SQL through
' short-lived connections. The auto-execute methods run each call in the order MFOpen, then an
' optional MFBeginTransaction, then commands built by LFCreateCommand, then MFEndTransaction and
' MFClose. The connection and transaction fields are shared by all of these steps, and a command
' sees the transaction only while it is held. clsSQL carries the SQL text plus parameter values
' keyed without the "@" prefix. clsTableInfo column metadata drives both the generated
' CREATE/INSERT/DELETE/SELECT text and the grid columns built for display.
Imports System.Text
Public MustInherit Class clsSQLiteBase : Implements IDisposable
    ''' <summary>データソース</summary>
    Private mstrDataSource As String
    ''' <summary>データベース接続</summary>
    Private mcon As Microsoft.Data.Sqlite.SqliteConnection
    ''' <summary>実行中のトランザクション</summary>
    Private mtrn As Microsoft.Data.Sqlite.SqliteTransaction
    ''' <summary>データソース</summary>
    Public Sub New(ByVal pstrDataSource As String)
        ' Only the path is stored here; no connection exists until MFOpen runs, and every
        ' auto-execute call opens and closes its own connection.
        mstrDataSource = pstrDataSource
    End Sub
#Region " IDisposable Support "
    ''' <summary>Dispose用フラグ</summary>
    Private disposedValue As Boolean = False
    ''' <summary>Disposeメソッド</summary>
    ''' <param name="disposing">マネージ/アンマネージ解放フラグ</param>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the flag is set; the connection and transaction lifetimes are handled by
        ' MFOpen/MFClose and MFEndTransaction, not by Dispose. Derived classes can override this
        ' to release their own resources.
        If Me.disposedValue Then Exit Sub
        Me.disposedValue = True
    End Sub
    ''' <summary>マネージリソース解放</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#Region "データベース操作"
    ''' <summary>データベース接続をオープン</summary>
    ''' <returns>成否</returns>
    Protected Function MFOpen() As Boolean
        Try
            Dim csb As New Microsoft.Data.Sqlite.SqliteConnectionStringBuilder
            ' ".\" のパスはこのOSの区切り文字に合わせる
            csb.DataSource = mstrDataSource.Replace("\"c, IO.Path.DirectorySeparatorChar)
            ' The builder produces the connection string, so the path does not have to be quoted
            ' by hand.
            mcon = New Microsoft.Data.Sqlite.SqliteConnection(csb.ToString)
            mcon.Open()
            Return True
        Catch ex As Exception
            ' Any failure, whether in building the string or in opening, is swallowed. MFClose
            ' disposes the half-made connection and resets mcon to Nothing so no stale connection
            ' remains, and the caller only sees False.
            MFClose()
            Return False
        End Try
    End Function
    ''' <summary>データベース接続をクローズ</summary>
    ''' <returns>成否</returns>
    Protected Function MFClose() As Boolean
        Try
            ' When no connection is held this does nothing and still returns True.
            If mcon IsNot Nothing Then mcon.Dispose()
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Clearing the field in Finally means mcon is Nothing afterwards even if Dispose
            ' throws, so the next MFOpen starts fresh.
            mcon = Nothing
        End Try
    End Function
    ''' <summary>クエリーの同期実行、SELECTクエリーを実行しorder順にDataTableに格納して返します</summary>
    ''' <param name="pclsSQL">SQL実行クラス</param>
    ''' <returns>結果テーブル</returns>
    Protected Function MFExecuteQueryAdapter(ByVal pclsSQL As clsSQLiteBase.clsSQL) As DataTable
        ' Requires a connection already opened by MFOpen. Exceptions from the query are not caught
        ' here, and rows keep the order in which the SQL returns them because nothing is sorted.
        Dim dtl As New DataTable
        Using cmd As Microsoft.Data.Sqlite.SqliteCommand = LFCreateCommand(pclsSQL)
            Using rdr As Microsoft.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader()
                ' Load builds the DataTable's columns from the reader's schema, so the result has
                ' exactly the columns the SELECT names.
                dtl.Load(rdr)
            End Using
        End Using
        Return dtl
    End Function
    ''' <summary>SQLとパラメータ("@" + キー)からコマンドを作成する</summary>
    Private Function LFCreateCommand(ByVal pclsSQL As clsSQLiteBase.clsSQL) As Microsoft.Data.Sqlite.SqliteCommand
        ' Precondition: MFOpen has succeeded, because mcon is used directly.
        Dim cmd As Microsoft.Data.Sqlite.SqliteCommand = mcon.CreateCommand()
        cmd.CommandText = pclsSQL.mstrSQL
        ' Attaches the transaction currently held, or Nothing when none is, so statements run
        ' inside MFBeginTransaction..MFEndTransaction join that transaction.
        cmd.Transaction = mtrn
        For Each kvp As KeyValuePair(Of String, String) In pclsSQL.mdicParameter
            ' A key "ID" becomes parameter "@ID", which matches the "@" & key placeholders that
            ' MFCreateInsertSql, MFCreateDeleteOneSql and MFCreateSelectOneSql emit. Values here
            ' are bound as strings.
            cmd.Parameters.AddWithValue("@" & kvp.Key, kvp.Value)
        Next
        ' Byte arrays are bound from a separate dictionary so that BLOB columns get binary values
        ' rather than text.
        For Each kvp As KeyValuePair(Of String, Byte()) In pclsSQL.mdicParameterBlob
            cmd.Parameters.AddWithValue("@" & kvp.Key, kvp.Value)
        Next
        Return cmd
    End Function
    ''' <summary>トランザクション開始</summary>
    ''' <returns>成否</returns>
    Protected Function MFBeginTransaction() As Boolean
        Try
            ' On failure mtrn keeps its previous value and the caller gets False.
            mtrn = mcon.BeginTransaction()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>トランザクション終了</summary>
    ''' <param name="pblnCommit">コミットの有無</param>
    ''' <returns>成否</returns>
    Protected Function MFEndTransaction(ByVal pblnCommit As Boolean) As Boolean
        Try
            If pblnCommit Then
                ' The flag picks commit or rollback. In both cases Finally disposes and clears
                ' mtrn, so commands created afterwards run without a transaction. A throw,
                ' including when no transaction is held, gives False.
                mtrn.Commit()
            Else
                mtrn.Rollback()
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If mtrn IsNot Nothing Then mtrn.Dispose()
            mtrn = Nothing
        End Try
    End Function
#Region "自動実行"
    ''' <summary>選択SQL用クエリ実行を自動で行う</summary>
    ''' <param name="pclsSQL">SQL実行クラス</param>
    ''' <returns>結果テーブル</returns>
    Protected Function MFAutoExecuteQuery(ByVal pclsSQL As clsSQL) As DataTable
        ' Delegates unchanged, so both names behave identically.
        Return MFAutoExecuteQueryAdapter(pclsSQL)
    End Function
    ''' <summary>選択SQL用クエリ実行を自動で行う、ファイル番号順にソートして返す</summary>
    ''' <param name="pclsSQL">SQL実行クラス</param>
    ''' <returns>結果テーブル</returns>
    Protected Function MFAutoExecuteQueryAdapter(ByVal pclsSQL As clsSQL) As DataTable
        Dim dtl As New DataTable
        ' A Nothing request, or a failed open, returns an empty table with no columns, which looks
        ' the same to the caller as a query that matched nothing.
        If pclsSQL Is Nothing Then Return dtl
        If Not MFOpen() Then Return dtl
        dtl = MFExecuteQueryAdapter(pclsSQL)
        ' The connection is closed right after the rows are copied into the DataTable, so the
        ' returned table does not depend on the connection.
        MFClose()
        Return dtl
    End Function
    ''' <summary>非選択SQL用トランザクション付きクエリ実行を自動で行う</summary>
    ''' <param name="pcolSQL">SQL実行クラスの配列</param>
    ''' <returns>成否</returns>
    Protected Function MFAutoExecuteNonQueryTransaction(ByVal pcolSQL As Collections.ObjectModel.Collection(Of clsSQLiteBase.clsSQL)) As Boolean
        If Not MFOpen() Then Return False
        ' A failed BeginTransaction skips execution entirely, but the connection is still closed
        ' below.
        Dim blnResult As Boolean = MFBeginTransaction()
        If blnResult Then
            ' 1件でも失敗した場合はロールバック
            blnResult = LFExecuteNonQuery(pcolSQL)
            ' The statements' result decides commit or rollback, and AndAlso keeps a failure
            ' visible after a successful rollback. Example: the second of three statements throws,
            ' so LFExecuteNonQuery gives False; the rollback succeeds and gives True; True AndAlso
            ' False gives False. A failed commit also gives False.
            blnResult = MFEndTransaction(blnResult) AndAlso blnResult
        End If
        MFClose()
        Return blnResult
    End Function
    ''' <summary>非選択SQL用トランザクションなしクエリ実行を自動で行う</summary>
    ''' <param name="pcolSQL">SQL実行クラスの配列</param>
    ''' <returns>成否</returns>
    Protected Function MFAutoExecuteNonQueryWithoutTransaction(ByVal pcolSQL As Collections.ObjectModel.Collection(Of clsSQLiteBase.clsSQL)) As Boolean
        If Not MFOpen() Then Return False
        ' Without a transaction each statement commits on its own, so statements before the
        ' failing one stay applied.
        Dim blnResult As Boolean = LFExecuteNonQuery(pcolSQL)
        MFClose()
        Return blnResult
    End Function
    ''' <summary>SQLを順に実行し、失敗した時点で False を返す</summary>
    Private Function LFExecuteNonQuery(ByVal pcolSQL As Collections.ObjectModel.Collection(Of clsSQLiteBase.clsSQL)) As Boolean
        Try
            ' Runs in collection order and stops at the first exception. An empty collection
            ' returns True, and a Nothing collection throws inside the Try and returns False.
            For Each cls As clsSQL In pcolSQL
                Using cmd As Microsoft.Data.Sqlite.SqliteCommand = LFCreateCommand(cls)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#Region "ファイル操作"
    ''' <summary>アプリ実行ファイルをバイナリに変換する</summary>
    ''' <param name="pstrFilePath">実行ファイルのフルパス</param>
    ''' <returns>変換したバイナリ</returns>
    Protected Function MFChangeFileToByte(ByVal pstrFilePath As String) As Byte()
        ' すべてのバイトを読み取れたものとして、byte配列へ格納
        Dim bytBinary As Byte() = System.IO.File.ReadAllBytes(pstrFilePath)
        ' アプリ実行ファイルのバイナリを返す
        Return bytBinary
    End Function

    ''' <summary>
    ''' Builds a CREATE TABLE statement from the included columns, named by mstrShName and followed
    ''' verbatim by mstrDbType. Example with A INTEGER (primary key) and B TEXT: lines "CREATE TABLE
    ''' [T] (", "   [A] INTEGER", "  , [B] TEXT", " , PRIMARY KEY(A)", ")". When every column is
    ''' excluded, only ")" is returned.
    ''' </summary>
    Protected Function MFCreateTableSql(ByVal pclsTableInfo As clsTableInfo) As String
        Dim sbl As New StringBuilder

        Dim strComma As String = " "
        Dim strKey As String = String.Empty

        If String.IsNullOrEmpty(pclsTableInfo.mstrTableName) OrElse pclsTableInfo.mdicColumns.Count = 0 Then
            Return String.Empty
        End If
        For Each str As String In pclsTableInfo.mdicColumns.Keys
            ' Columns with mblnDbTaisyo False are left out of the table entirely.
            If pclsTableInfo.mdicColumns(str).mblnDbTaisyo = False Then
                Continue For
            End If
            Dim strName As String = pclsTableInfo.mdicColumns(str).mstrShName
            Dim strType As String = pclsTableInfo.mdicColumns(str).mstrDbType
            ' An empty builder marks the first included column: the header is written once, and
            ' the comma prefix starts from the second column.
            If Not String.IsNullOrEmpty(sbl.ToString) Then
                strComma = ","
            Else
                sbl.AppendLine("CREATE TABLE [" & pclsTableInfo.mstrTableName & "] (")
            End If
            sbl.AppendLine(" " & strComma & " [" & strName & "] " & strType)
            ' Primary-key names are collected into one clause, so keys A and C give " , PRIMARY
            ' KEY(A , C)" as a composite key.
            If pclsTableInfo.mdicColumns(str).menmDbPrimaryKey = enmOnOffValue.On Then
                If Not String.IsNullOrEmpty(strKey) Then
                    strKey &= " , " & strName
                Else
                    strKey = " , PRIMARY KEY(" & strName
                End If
            End If
        Next
        If Not String.IsNullOrEmpty(strKey) Then
            sbl.AppendLine(strKey & ")")
        End If
        sbl.AppendLine(")")
        Return sbl.ToString
    End Function

    Protected Function MFCreateInsertSql(ByVal pclsTableInfo As clsTableInfo) As String
        Dim sblInsert As New StringBuilder
        Dim sblValue As New StringBuilder
        Dim strComma As String = " "
        Dim strKey As String = String.Empty

        If String.IsNullOrEmpty(pclsTableInfo.mstrTableName) OrElse pclsTableInfo.mdicColumns.Count = 0 Then
            Return String.Empty
        End If
        For Each str As String In pclsTableInfo.mdicColumns.Keys
            If pclsTableInfo.mdicColumns(str).mblnDbTaisyo = False Then
                Continue For
            End If
            If Not String.IsNullOrEmpty(sblInsert.ToString) Then
                strComma = ","
            Else
                sblInsert.AppendLine("INSERT INTO [" & pclsTableInfo.mstrTableName & "] (")
                ' This line closes the column list and opens the values list, so it is written
                ' only once, with the first column.
                sblValue.AppendLine(") VALUES (")
            End If
            sblInsert.AppendLine(" " & strComma & " [" & str & "]")
            sblValue.AppendLine(" " & strComma & " @" & str)
        Next
        sblValue.AppendLine(")")
        Return sblInsert.ToString & sblValue.ToString
    End Function

    Protected Function MFCreateDeleteOneSql(ByVal pclsTableInfo As clsTableInfo) As String
        Dim sbl As New StringBuilder

        If String.IsNullOrEmpty(pclsTableInfo.mstrTableName) OrElse pclsTableInfo.mdicColumns.Count = 0 Then
            Return String.Empty
        End If
        For Each str As String In pclsTableInfo.mdicColumns.Keys
            ' The type test is an exact, case-sensitive match with "BLOB", so a type written
            ' "blob" would still become a condition.
            If pclsTableInfo.mdicColumns(str).mblnDbTaisyo = False OrElse pclsTableInfo.mdicColumns(str).mstrDbType = "BLOB" Then
                Continue For
            End If
            If String.IsNullOrEmpty(sbl.ToString) Then
                sbl.AppendLine("DELETE FROM [" & pclsTableInfo.mstrTableName & "]")
                ' "WHERE 1 = 1" lets every condition begin with AND, whichever column comes first.
                sbl.AppendLine("WHERE 1 = 1")
            End If
            sbl.AppendLine("AND [" & str & "] = @" & str)
        Next
        Return sbl.ToString

    End Function

    ''' <summary>
    ''' Builds the same conditions as MFCreateDeleteOneSql, so a row fetched with these parameters
    ''' is the same row that delete would target.
    ''' </summary>
    Protected Function MFCreateSelectOneSql(ByVal pclsTableInfo As clsTableInfo) As String
        Dim sbl As New StringBuilder

        If String.IsNullOrEmpty(pclsTableInfo.mstrTableName) OrElse pclsTableInfo.mdicColumns.Count = 0 Then
            Return String.Empty
        End If
        For Each str As String In pclsTableInfo.mdicColumns.Keys
            If pclsTableInfo.mdicColumns(str).mblnDbTaisyo = False OrElse pclsTableInfo.mdicColumns(str).mstrDbType = "BLOB" Then
                Continue For
            End If
            If String.IsNullOrEmpty(sbl.ToString) Then
                sbl.AppendLine("SELECT * FROM [" & pclsTableInfo.mstrTableName & "]")
                sbl.AppendLine("WHERE 1 = 1")
            End If
            sbl.AppendLine("AND [" & str & "] = @" & str)
        Next
        Return sbl.ToString

    End Function

    ''' <summary>バイナリをアプリ実行ファイルに変換する</summary>
    ''' <param name="pstrFilePath">実行ファイルの生成するフルパス</param>
    ''' <param name="pbytBinary">変換前バイナリ</param>
    Protected Sub MSChangeByteToFile(ByVal pstrFilePath As String, ByVal pbytBinary As Byte())
        ' byte配列を指定したパスのファイルに書き込む
        System.IO.File.WriteAllBytes(pstrFilePath, pbytBinary)
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's columns from the metadata, removing existing rows and columns first.
    ''' AutoGenerateColumns False means a bound DataTable fills only these columns, matched by
    ''' DataPropertyName. The kind of column is chosen from the runtime type of mobjDgvType, which
    ''' serves only as a type marker; its own settings are not copied. Any other type is skipped.
    ''' </summary>
    Protected Sub MSCretateDataGridViewColumn(ByRef pdgv As uscDataGridView, ByVal pclsTableInfo As clsTableInfo)
        pdgv.Columns.Clear()
        pdgv.Rows.Clear()
        pdgv.AutoGenerateColumns = False

        For Each strName As String In pclsTableInfo.mdicColumns.Keys
            If pclsTableInfo.mdicColumns(strName).mblnDgvTaisyo = False Then
                Continue For
            End If
            If TypeOf pclsTableInfo.mdicColumns(strName).mobjDgvType Is DataGridViewButtonColumn Then
                LSAddDataGridViewButtonColumn(pdgv, pclsTableInfo.mdicColumns(strName))
            ElseIf TypeOf pclsTableInfo.mdicColumns(strName).mobjDgvType Is DataGridViewCheckBoxColumn Then
                LSAddDataGridViewColumnCheckBox(pdgv, pclsTableInfo.mdicColumns(strName))
            ElseIf TypeOf pclsTableInfo.mdicColumns(strName).mobjDgvType Is DataGridViewComboBoxColumn Then
                LSAddDataGridViewComboBoxColumn(pdgv, pclsTableInfo.mdicColumns(strName))
            ElseIf TypeOf pclsTableInfo.mdicColumns(strName).mobjDgvType Is DataGridViewImageColumn Then
                LSAddDataGridViewImageColumn(pdgv, pclsTableInfo.mdicColumns(strName))
            ElseIf TypeOf pclsTableInfo.mdicColumns(strName).mobjDgvType Is DataGridViewLinkColumn Then
                LSAddDataGridViewLinkColumn(pdgv, pclsTableInfo.mdicColumns(strName))
            ElseIf TypeOf pclsTableInfo.mdicColumns(strName).mobjDgvType Is DataGridViewTextBoxColumn Then
                LSAddDataGridViewColumnTextBox(pdgv, pclsTableInfo.mdicColumns(strName))
            End If
        Next
    End Sub
    Private Sub LSAddDataGridViewButtonColumn(ByRef pdgv As uscDataGridView, ByVal pclsColumnInfo As clsTableInfo.clsColumnInfo)
        ' ボタン配置のカラム追加
        Dim dgvcButton As New DataGridViewButtonColumn
        ' Name and DataPropertyName both take mstrShName, so a result column with that name binds
        ' here and the lookup by Name below finds this column.
        dgvcButton.DataPropertyName = pclsColumnInfo.mstrShName
        dgvcButton.Name = pclsColumnInfo.mstrShName
        dgvcButton.HeaderText = pclsColumnInfo.mstrDgvHeaderText
        dgvcButton.Width = pclsColumnInfo.mintDgvWitdh
        dgvcButton.Visible = pclsColumnInfo.mblnDgvVisible
        dgvcButton.ReadOnly = pclsColumnInfo.mblnDgvReadOnly

        ' グリッドにコレクションを追加
        With pdgv
            ' The alignment is set through the grid's collection after Add, using the same Name.
            .Columns.Add(dgvcButton)
            ' 文字列部分の配置を設定
            .Columns(dgvcButton.Name).DefaultCellStyle.Alignment = pclsColumnInfo.mdgvcaDgvTextAlignment
        End With
    End Sub
    Private Sub LSAddDataGridViewColumnCheckBox(ByRef pdgv As uscDataGridView, ByVal pclsColumnInfo As clsTableInfo.clsColumnInfo)
        ' CheckBox配置のカラム追加
        Dim dgvcCheckBox As New DataGridViewCheckBoxColumn
        dgvcCheckBox.DataPropertyName = pclsColumnInfo.mstrShName
        dgvcCheckBox.Name = pclsColumnInfo.mstrShName
        dgvcCheckBox.HeaderText = pclsColumnInfo.mstrDgvHeaderText
        dgvcCheckBox.Width = pclsColumnInfo.mintDgvWitdh
        dgvcCheckBox.Visible = pclsColumnInfo.mblnDgvVisible
        dgvcCheckBox.ReadOnly = pclsColumnInfo.mblnDgvReadOnly
        ' Only FalseValue is set; mstrFalseValue and mstrTrueValue are not read here.
        dgvcCheckBox.FalseValue = "False"
        ' Boolean values, so that the bound table's column is Boolean and every grid shows the tick.
        dgvcCheckBox.ValueType = GetType(Boolean)

        ' グリッドにコレクションを追加
        With pdgv
            .Columns.Add(dgvcCheckBox)
            ' 文字列部分の配置を設定
            .Columns(dgvcCheckBox.Name).DefaultCellStyle.Alignment = pclsColumnInfo.mdgvcaDgvTextAlignment
        End With
    End Sub
    Private Sub LSAddDataGridViewComboBoxColumn(ByRef pdgv As uscDataGridView, ByVal pclsColumnInfo As clsTableInfo.clsColumnInfo)
        ' ComboBox配置のカラム追加
        Dim dgvcComboBox As New DataGridViewComboBoxColumn
        ' Shares the same display settings as the other column kinds; no list items are assigned
        ' in this method.
        dgvcComboBox.DataPropertyName = pclsColumnInfo.mstrShName
        dgvcComboBox.Name = pclsColumnInfo.mstrShName
        dgvcComboBox.HeaderText = pclsColumnInfo.mstrDgvHeaderText
        dgvcComboBox.Width = pclsColumnInfo.mintDgvWitdh
        dgvcComboBox.Visible = pclsColumnInfo.mblnDgvVisible
        dgvcComboBox.ReadOnly = pclsColumnInfo.mblnDgvReadOnly

        ' グリッドにコレクションを追加
        With pdgv
            .Columns.Add(dgvcComboBox)
            ' 文字列部分の配置を設定
            .Columns(dgvcComboBox.Name).DefaultCellStyle.Alignment = pclsColumnInfo.mdgvcaDgvTextAlignment
        End With
    End Sub

    Private Sub LSAddDataGridViewImageColumn(ByRef pdgv As uscDataGridView, ByVal pclsColumnInfo As clsTableInfo.clsColumnInfo)
        ' Image配置のカラム追加
        Dim dgvcImage As New DataGridViewImageColumn
        dgvcImage.DataPropertyName = pclsColumnInfo.mstrShName
        dgvcImage.Name = pclsColumnInfo.mstrShName
        dgvcImage.HeaderText = pclsColumnInfo.mstrDgvHeaderText
        dgvcImage.Width = pclsColumnInfo.mintDgvWitdh
        dgvcImage.Visible = pclsColumnInfo.mblnDgvVisible
        dgvcImage.ReadOnly = pclsColumnInfo.mblnDgvReadOnly

        ' グリッドにコレクションを追加
        With pdgv
            .Columns.Add(dgvcImage)
            ' 文字列部分の配置を設定
            .Columns(dgvcImage.Name).DefaultCellStyle.Alignment = pclsColumnInfo.mdgvcaDgvTextAlignment
        End With
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the other column kinds: copy the shared settings, add the
    ''' column, then set the alignment by Name.
    ''' </summary>
    Private Sub LSAddDataGridViewLinkColumn(ByRef pdgv As uscDataGridView, ByVal pclsColumnInfo As clsTableInfo.clsColumnInfo)
        Dim dgvcLink As New DataGridViewLinkColumn
        dgvcLink.DataPropertyName = pclsColumnInfo.mstrShName
        dgvcLink.Name = pclsColumnInfo.mstrShName
        dgvcLink.HeaderText = pclsColumnInfo.mstrDgvHeaderText
        dgvcLink.Width = pclsColumnInfo.mintDgvWitdh
        dgvcLink.Visible = pclsColumnInfo.mblnDgvVisible
        dgvcLink.ReadOnly = pclsColumnInfo.mblnDgvReadOnly

        ' グリッドにコレクションを追加
        With pdgv
            .Columns.Add(dgvcLink)
            ' 文字列部分の配置を設定
            .Columns(dgvcLink.Name).DefaultCellStyle.Alignment = pclsColumnInfo.mdgvcaDgvTextAlignment
        End With
    End Sub
    Private Sub LSAddDataGridViewColumnTextBox(ByRef pdgv As uscDataGridView, ByVal pclsColumnInfo As clsTableInfo.clsColumnInfo)
        ' Text columns are the default kind, because clsColumnInfo starts mobjDgvType as a
        ' DataGridViewTextBoxColumn.
        Dim dgvcTextBox As New DataGridViewTextBoxColumn

        dgvcTextBox.DataPropertyName = pclsColumnInfo.mstrShName
        dgvcTextBox.Name = pclsColumnInfo.mstrShName
        dgvcTextBox.HeaderText = pclsColumnInfo.mstrDgvHeaderText
        dgvcTextBox.Width = pclsColumnInfo.mintDgvWitdh
        dgvcTextBox.Visible = pclsColumnInfo.mblnDgvVisible
        dgvcTextBox.ReadOnly = pclsColumnInfo.mblnDgvReadOnly

        ' グリッドにコレクションを追加
        With pdgv
            .Columns.Add(dgvcTextBox)
            ' 文字列部分の配置を設定
            .Columns(dgvcTextBox.Name).DefaultCellStyle.Alignment = pclsColumnInfo.mdgvcaDgvTextAlignment
        End With
    End Sub
    ''' <summary>
    ''' Fills the table info with one column whose values equal clsColumnInfo's field defaults, as a
    ''' template for defining columns. The empty name is also the dictionary key, so a second call
    ''' on the same object throws on the duplicate key in Dictionary.Add.
    ''' </summary>
    Private Sub LSCreateTableInfoSample(ByRef pclsTableInfo As clsTableInfo)
        pclsTableInfo.mstrTableName = "TableName"
        Dim clsColumnInfo As New clsTableInfo.clsColumnInfo

        clsColumnInfo.mstrShName = String.Empty
        clsColumnInfo.mstrDbType = String.Empty
        clsColumnInfo.mintDbLength = 0
        clsColumnInfo.mstrDefaultValue = String.Empty
        clsColumnInfo.menmDbPrimaryKey = enmOnOffValue.Off
        clsColumnInfo.menmDbNotNull = enmOnOffValue.Off
        clsColumnInfo.mblnDbTaisyo = True

        clsColumnInfo.mstrDgvHeaderText = String.Empty
        clsColumnInfo.mobjDgvType = New DataGridViewTextBoxColumn
        clsColumnInfo.mintDgvWitdh = 120
        clsColumnInfo.mintDgvLength = 0
        clsColumnInfo.mdgvcaDgvTextAlignment = DataGridViewContentAlignment.NotSet
        clsColumnInfo.mblnDgvVisible = True
        clsColumnInfo.mblnDgvReadOnly = True
        clsColumnInfo.mblnDgvTaisyo = True

        pclsTableInfo.mdicColumns.Add(clsColumnInfo.mstrShName, clsColumnInfo)
    End Sub
#End Region
#End Region
#End Region
#Region "テーブル情報クラス"
    ''' <summary>テーブル情報DB管理クラス</summary>
    Public Class clsTableInfo : Implements IDisposable
        ''' <summary>
        ''' An empty name makes all four SQL builders return an empty string.
        ''' </summary>
        Public mstrTableName As String = String.Empty
        ''' <summary>
        ''' The key is the column name used by INSERT, DELETE and SELECT and by their "@"
        ''' placeholders. Columns appear in SQL and in the grid in the dictionary's enumeration
        ''' order.
        ''' </summary>
        Public mdicColumns As New Dictionary(Of String, clsColumnInfo)
#Region " IDisposable Support "
        ''' <summary>Dispose用フラグ</summary>
        Private disposedValue As Boolean = False
        ''' <summary>Disposeメソッド</summary>
        ''' <param name="disposing">マネージ/アンマネージ解放フラグ</param>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' After disposal mdicColumns is Nothing, so the SQL builders and the grid builder
            ' would throw on this object; dispose only when it is no longer needed.
            If Me.disposedValue Then Exit Sub
            If disposing Then
                ' マネージ リソースを解放します。
                If Me.mdicColumns IsNot Nothing Then
                    Me.mdicColumns.Clear()
                    Me.mdicColumns = Nothing
                End If
            End If

            Me.disposedValue = True
        End Sub
        ''' <summary>マネージリソース解放</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#Region "カラム情報クラス"
        Public Class clsColumnInfo
            ''' <summary>
            ''' Names the column in CREATE TABLE and in the grid's Name and DataPropertyName; the
            ''' other statements use the dictionary key instead.
            ''' </summary>
            Public mstrShName As String = String.Empty
            ''' <summary>
            ''' Written verbatim after the name in CREATE TABLE. The exact value "BLOB" also removes
            ''' the column from DELETE and SELECT conditions.
            ''' </summary>
            Public mstrDbType As String = String.Empty
            Public mintDbLength As Integer = 0
            Public mstrDefaultValue As String = String.Empty
            Public menmDbPrimaryKey As enmOnOffValue = enmOnOffValue.Off
            Public menmDbNotNull As enmOnOffValue = enmOnOffValue.Off
            ''' <summary>
            ''' False excludes the column from all generated SQL.
            ''' </summary>
            Public mblnDbTaisyo As Boolean = True
            Public mstrDgvHeaderText As String = String.Empty
            ''' <summary>
            ''' Only the runtime type of this object is checked by MSCretateDataGridViewColumn.
            ''' </summary>
            Public mobjDgvType As Object = New DataGridViewTextBoxColumn
            Public mintDgvWitdh As Integer = 120
            Public mintDgvLength As Integer = 0
            Public mdgvcaDgvTextAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet
            Public mblnDgvVisible As Boolean = True
            Public mblnDgvReadOnly As Boolean = True
            ''' <summary>
            ''' False keeps the column out of the grid while still allowing it in the SQL.
            ''' </summary>
            Public mblnDgvTaisyo As Boolean = True
            Public mstrFalseValue As String = Convert.ToString(0)
            Public mstrTrueValue As String = Convert.ToString(1)
        End Class
#End Region
#Region "カラム型クラス"
        Public Class clsDbColumnType
            ''' <summary>
            ''' Type names for mstrDbType. mcstrBlob equals the literal compared in the DELETE and
            ''' SELECT builders. Under SQLite's type-affinity rules, "BOOLEAN" gets NUMERIC
            ''' affinity.
            ''' </summary>
            Public Const mcstrNull As String = "NULL"
            Public Const mcstrInteger As String = "INTEGER"
            Public Const mcstrReal As String = "REAL"
            Public Const mcstrText As String = "TEXT"
            Public Const mcstrBlob As String = "BLOB"
            Public Const mcstrBoolean As String = "BOOLEAN"
        End Class
#End Region
    End Class
#End Region
#Region "SQL実行クラス"
    ''' <summary>SQLiteへの要求を自動で行うための入力値内容及び出力値格納場所を定義</summary>
    Public Class clsSQL : Implements IDisposable
        ''' <summary>SQL文</summary>
        Public mstrSQL As String = String.Empty
        ''' <summary>パラメータ</summary>
        Public mdicParameter As New Dictionary(Of String, String)
        ''' <summary>パラメータ</summary>
        Public mdicParameterBlob As New Dictionary(Of String, Byte())
#Region " IDisposable Support "
        ''' <summary>Dispose用フラグ</summary>
        Private disposedValue As Boolean = False
        ''' <summary>Disposeメソッド</summary>
        ''' <param name="disposing">マネージ/アンマネージ解放フラグ</param>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' After disposal both dictionaries are Nothing, so LFCreateCommand would fail
            ' enumerating them; dispose only after the statement has run.
            If Me.disposedValue Then Exit Sub
            If disposing Then
                ' マネージ リソースを解放します。
                If Me.mdicParameter IsNot Nothing Then
                    Me.mdicParameter.Clear()
                    Me.mdicParameter = Nothing
                End If
                If Me.mdicParameterBlob IsNot Nothing Then
                    Me.mdicParameterBlob.Clear()
                    Me.mdicParameterBlob = Nothing
                End If
            End If

            Me.disposedValue = True
        End Sub
        ''' <summary>マネージリソース解放</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class
#End Region
#Region "列挙型"
    ''' <summary>
    ''' Only On marks a primary-key column in MFCreateTableSql; the underlying 0 and 1 are not used
    ''' as numbers in this class.
    ''' </summary>
    Public Enum enmOnOffValue As Integer
        ''' <summary>Off</summary>
        Off = 0
        ''' <summary>On</summary>
        [On] = 1
    End Enum
#End Region
End Class
