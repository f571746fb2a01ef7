' Keeps a startup-order list in a SQLite database and moves it between that database, a
' DataGridView and an XML file. The constructor fills one shared set of column metadata for the
' StartupOrder table. That metadata drives both table creation in MFCechkDataBase and grid column
' setup in MSCreateTableColumnInfoStartupOrder, so the constructor must finish before either is
' called. Reading goes from the table, or from the grid, into a DataTable through the
' MFGetStartupOrderList overloads. MFSetStartupOrder saves the grid rows to an XML config file
' rather than to the database. Callers should run MFCechkDataBase before reading, because the
' query overload assumes the table exists.
Imports System.Collections.ObjectModel
Imports System.Xml

''' <summary>
''' SQLite操作用クラス
''' </summary>
''' <remarks></remarks>
Public Class clsSQLiteStartupOrder
    Inherits clsSQLiteBase

#Region "クラス定義"
    ''' <summary>
    ''' テーブル名用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clsTableName
        ''' <summary>
        ''' StartupOrder is the table name the metadata uses and the name given to the DataTable
        ''' written to XML; the other names are not referenced in this class.
        ''' </summary>
        Public Const mcstrStartupOrder As String = "StartupOrder"
        Public Const mcstrStartupBackup As String = "StartupBackup"
        Public Const mcstrProcess As String = "Process"
        Public Const mcstrService As String = "Service"
    End Class

    ''' <summary>
    ''' Pairs each column key with its grid header text; the ID header is empty because the ID
    ''' column is set up hidden in LSCreateTableInfoStartupOrder.
    ''' </summary>
    Public Class clsTableColumnStartupOrder

        Public Const mcstrId As String = "ID"
        Public Const mcstrIdHeaderText As String = ""

        Public Const mcstrCheck As String = "Check"
        Public Const mcstrCheckHeaderText As String = "有効"

        Public Const mcstrName As String = "Name"
        Public Const mcstrNameHeaderText As String = "名前"

        Public Const mcstrCommand As String = "Command"
        Public Const mcstrCommandHeaderText As String = "コマンド"

        Public Const mcstrWorkFolder As String = "WorkFolder"
        Public Const mcstrWorkFolderHeaderText As String = "作業フォルダ"

        Public Const mcstrParameter As String = "Parameter"
        Public Const mcstrParameterHeaderText As String = "パラメータ"

        Public Const mcstrWindowSize As String = "WindowSize"
        Public Const mcstrWindowSizeHeaderText As String = "実行時の大きさ"

        Public Const mcstrRunAs As String = "RunAs"
        Public Const mcstrRunAsHeaderText As String = "管理者として実行"

        Public Const mcstrTaikiKaijo As String = "TaikiKaijo"
        Public Const mcstrTaikiKaijoHeaderText As String = "待機解除設定"

        ''' <summary>
        ''' Holds the values for a new grid row, keyed by column name: Check starts as True and the
        ''' other columns as empty strings; ID has no entry.
        ''' </summary>
        Public mdicSetDataGridViewValue As Dictionary(Of String, Object)

        Public Sub New()
            mdicSetDataGridViewValue = New Dictionary(Of String, Object)
            mdicSetDataGridViewValue.Add(mcstrCheck, True)
            mdicSetDataGridViewValue.Add(mcstrName, String.Empty)
            mdicSetDataGridViewValue.Add(mcstrCommand, String.Empty)
            mdicSetDataGridViewValue.Add(mcstrWorkFolder, String.Empty)
            mdicSetDataGridViewValue.Add(mcstrParameter, String.Empty)
            mdicSetDataGridViewValue.Add(mcstrWindowSize, String.Empty)
            mdicSetDataGridViewValue.Add(mcstrRunAs, String.Empty)
            mdicSetDataGridViewValue.Add(mcstrTaikiKaijo, String.Empty)
        End Sub

    End Class

    ''' <summary>
    ''' Holds SQL text with separate string and byte-array parameter dictionaries, which Dispose
    ''' clears and releases.
    ''' </summary>
    Public Class clsWindowsStartupValue
        Implements IDisposable

        Public mstrSQL As String = String.Empty
        Public mdicParameter As Dictionary(Of String, String)
        Public mdicParameterBlob As Dictionary(Of String, Byte())

        Public Sub New()
            mdicParameter = New Dictionary(Of String, String)
            mdicParameterBlob = New Dictionary(Of String, Byte())
        End Sub

#Region " IDisposable Support "
        ' 重複する呼び出しを検出するには
        Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

        ' IDisposable
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            ' The disposedValue guard makes a second Dispose call do nothing.
            If Not Me.disposedValue Then
                If disposing Then
                    If (mdicParameter IsNot Nothing) Then
                        mdicParameter.Clear()
                        mdicParameter = Nothing
                    End If
                    If (mdicParameterBlob IsNot Nothing) Then
                        mdicParameterBlob.Clear()
                        mdicParameterBlob = Nothing
                    End If
                End If
            End If
            ' This is set even when disposing is False, so the dictionaries are never cleared
            ' after the first call of either kind.
            Me.disposedValue = True

        End Sub

#Region " IDisposable Support "
        ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            ' このコードを変更しないでください。クリーンアップ コードを上の Dispose (ByVal disposing As Boolean) に記述します。
            Dispose(True)
            ' Dispose(True) has already released the dictionaries, so finalization is skipped.
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region

    End Class
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' A reusable batch of statements, cleared before it is filled in MFCechkDataBase.
    ''' </summary>
    Private mcolSQL As Collection(Of clsSQL) = New Collection(Of clsSQL)
    ''' <summary>
    ''' Filled once by the constructor and read by table creation, the list query and grid column
    ''' setup.
    ''' </summary>
    Private mclsTableInfoStartupOrder As clsTableInfo = New clsTableInfo

    ''' <summary>
    ''' The path is relative, so it resolves against the process's current directory, not the
    ''' executable's folder.
    ''' </summary>
    Public Const mcstrDataBasePath As String = ".\StartupOrder.sqlite3"
#End Region

#Region " コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="pstrDataSource">データソース</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pstrDataSource As String)
        ' The base receives the data source first; the metadata is built afterwards so every later
        ' method finds it filled.
        MyBase.New(pstrDataSource)

        'テーブル情報初期化
        LSCreateTableInfoStartupOrder(mclsTableInfoStartupOrder)
    End Sub
#End Region

#Region " デストラクタ"
    ''' <summary>
    ''' The base is disposed first, then this class drops its statement batch and metadata
    ''' reference; any use after this point meets Nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Call MyBase.Dispose(disposing)
        If (mcolSQL IsNot Nothing) Then
            mcolSQL.Clear()
            mcolSQL = Nothing
        End If

        If (mclsTableInfoStartupOrder IsNot Nothing) Then
            mclsTableInfoStartupOrder = Nothing
        End If
    End Sub
#End Region
    ''' <summary>
    ''' テーブルが存在するかチェックする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MFCechkDataBase() As Boolean

        'SQL実行クラス
        Dim lclsSQL As clsSQL
        'テーブル情報格納用
        Dim ldtTableInfo As DataTable

        'テーブル存在チェック文設定
        lclsSQL = New clsSQL

        With lclsSQL
            .mdicParameter.Clear()
            ' The key TableChek1 must match the @TableChek1 placeholder, so the table name is
            ' bound as a parameter, not spliced into the SQL.
            .mdicParameter.Add("TableChek1", mclsTableInfoStartupOrder.mstrTableName)

            ' sqlite_master lists every schema object; filtering on type = 'table' keeps indexes
            ' and views with the same name from counting.
            .mstrSQL = "SELECT *  FROM  sqlite_master " &
                        "WHERE      type = 'table' " &
                        " and (          tbl_name = @TableChek1 " &
                        "     )"
        End With
        ' クエリ実行
        ldtTableInfo = MFAutoExecuteQuery(lclsSQL)

        ' Starts False, and is set True only if a returned row names the table exactly.
        Dim blnTableCrtFg As Boolean = False
        ' DataTableから1件づつデータを取得
        For Each lDataRow As DataRow In ldtTableInfo.Rows

            ' The name is compared again as an exact string, so an empty result or an unexpected
            ' row leaves the flag False.
            If lDataRow.Item("tbl_name").ToString = mclsTableInfoStartupOrder.mstrTableName Then

                blnTableCrtFg = True

            End If


        Next

        If blnTableCrtFg = False Then

            ' The shared batch is emptied so that only the CREATE statement runs in this
            ' transaction.
            mcolSQL.Clear()

            lclsSQL = New clsSQL
            With lclsSQL
                .mdicParameter.Clear()

                ' The CREATE statement comes from the base, built from the metadata filled in the
                ' constructor.
                .mstrSQL = MFCreateTableSql(mclsTableInfoStartupOrder)

            End With

            mcolSQL.Add(lclsSQL)

            ' A failed create transaction returns False at once; the caller must not go on to
            ' query the table.
            If MFAutoExecuteNonQueryTransaction(mcolSQL) = False Then
                Return False
            End If

        Else

            'カラム情報取得（PRAGMA構文）
            lclsSQL.mstrSQL = "PRAGMA table_info('" & mclsTableInfoStartupOrder.mstrTableName & "')"
            lclsSQL.mdicParameter.Clear()
            ldtTableInfo = MFAutoExecuteQuery(lclsSQL)
        End If

        ' True covers both cases: the table was already there, or it was just created.
        Return True
    End Function

    ''' <summary>
    ''' 登録名一覧を取得する
    ''' </summary>
    ''' <param name="pdtList">登録名一覧を返す</param>
    ''' <returns>登録名一覧</returns>
    ''' <remarks></remarks>
    Public Overloads Function MFGetStartupOrderList(ByVal pdgv As DataGridView, ByRef pdtList As DataTable) As Boolean

        '返却するテーブル
        Dim ldtList As New DataTable

        ' One DataTable column is made per grid column, with the same name; a column with no
        ' ValueType becomes a String column by DataTable's default.
        For Each lcldColmun As System.Windows.Forms.DataGridViewColumn In pdgv.Columns

            If lcldColmun.ValueType IsNot Nothing Then
                ldtList.Columns.Add(lcldColmun.Name, lcldColmun.ValueType)
            Else
                ldtList.Columns.Add(lcldColmun.Name)
            End If

        Next

        ' Every row in the Rows collection is copied, including the new-row placeholder if the
        ' grid shows one.
        For Each lclrRow As DataGridViewRow In pdgv.Rows
            Dim ldrDate As DataRow = ldtList.NewRow()

            For Each lclcCelles As DataGridViewCell In lclrRow.Cells
                ' Cells are placed by ColumnIndex, so this relies on the DataTable columns having
                ' been added in grid column order.
                ldrDate(lclcCelles.ColumnIndex) = lclcCelles.Value
            Next

            ldtList.Rows.Add(ldrDate)
        Next

        ' The result is handed back through the ByRef argument; the function itself always returns
        ' True.
        pdtList = ldtList
        Return True

    End Function

    ''' <summary>
    ''' 登録名一覧を取得する
    ''' </summary>
    ''' <param name="pdtList">登録名一覧を返す</param>
    ''' <returns>登録名一覧</returns>
    ''' <remarks></remarks>
    Public Overloads Function MFGetStartupOrderList(ByRef pdtList As DataTable) As Boolean

        Dim lclsSQL As clsSQL = New clsSQL

        'SQL文
        With lclsSQL
            .mdicParameter.Clear()
            ' The name is bracketed as an identifier, and rows are ordered by ID ascending, so the
            ' list comes back in stored ID order.
            .mstrSQL = "SELECT *  FROM  [" & mclsTableInfoStartupOrder.mstrTableName & "] ORDER BY  [ID] ASC"
        End With

        ' The query result is returned as is, so its columns are the table's own column names.
        pdtList = MFAutoExecuteQuery(lclsSQL)
        Return True

    End Function


    ''' <summary>
    ''' Saves the grid to .\StartupOrder.config as XML; the database is not touched here.
    ''' </summary>
    Public Function MFSetStartupOrder(ByVal pdgv As uscDataGridView) As Boolean

        Dim ldtTable As New DataTable
        ' WriteXml uses the TableName as the element name for each row, so each entry appears as a
        ' StartupOrder element.
        ldtTable.TableName = clsSQLiteStartupOrder.clsTableName.mcstrStartupOrder

        For lintCnt1 As Integer = 0 To pdgv.Columns.Count - 1
            ' Each DataTable column takes the grid column name with a "col" prefix, so the XML
            ' child elements read colName, colCommand and so on.
            ldtTable.Columns.Add("col" & pdgv.Columns(lintCnt1).Name)
        Next

        '有効　列名　数
        Dim lblnChk As Boolean

        For Each lclrRow As DataGridViewRow In pdgv.Rows
            ' Only the exact text "False" gives False; a cell value of True, "True" or any other
            ' non-null value gives True.
            If lclrRow.Cells("Check").Value.ToString = "False" Then

                lblnChk = False

            Else
                lblnChk = True
            End If
            ' Rows.Add fills columns by position, so these eight values land in the first eight
            ' DataTable columns in grid column order.
            ldtTable.Rows.Add(lblnChk, lclrRow.Cells("Name").Value.ToString, lclrRow.Cells("Command").Value.ToString, lclrRow.Cells("WorkFolder").Value.ToString, lclrRow.Cells("Parameter").Value.ToString, lclrRow.Cells("WindowSize").Value.ToString, lclrRow.Cells("RunAs").Value.ToString, lclrRow.Cells("TaikiKaijo").Value.ToString)
        Next

        '作成されるXMLファイルの文字コードをUTF-8に指定
        Using lxmlTextWriter As New XmlTextWriter(".\StartupOrder.config", Text.Encoding.UTF8)
            'インデントをつける
            lxmlTextWriter.Formatting = System.Xml.Formatting.Indented

            ' WriteStartDocument writes the XML declaration; XmlTextWriter opened with a path
            ' creates or overwrites the file on each save.
            lxmlTextWriter.WriteStartDocument()
            ldtTable.WriteXml(lxmlTextWriter)
            lxmlTextWriter.WriteEndDocument()
        End Using
        ' Write errors come out as exceptions, so a call that returns always returns True.
        Return True

    End Function
    Public Sub MSCreateTableColumnInfoStartupOrder(ByVal pdgv As uscDataGridView)

        ' Grid columns are built by the base from the same metadata the table was created from, so
        ' grid and table share column names.
        MSCretateDataGridViewColumn(pdgv, mclsTableInfoStartupOrder)
    End Sub

    ''' <summary>
    ''' テーブル情報初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LSCreateTableInfoStartupOrder(ByRef pclsTableInfo As clsTableInfo)

        'テーブル名
        pclsTableInfo.mstrTableName = clsSQLiteStartupOrder.clsTableName.mcstrStartupOrder

        'ID
        Dim lclsColumnInfoID As New clsTableInfo.clsColumnInfo
        ' ID is the only column with the primary key set and the only one with mblnDgvTaisyo
        ' False; it is also hidden and read-only in the grid.
        With lclsColumnInfoID
            .mstrShName = clsTableColumnStartupOrder.mcstrId
            .mstrDbType = "INTEGER"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.On
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrIdHeaderText
            .mobjDgvType = Nothing
            .mintDgvWitdh = 0
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = False
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = False
        End With


        ' Columns are keyed by mstrShName, and Dictionary.Add throws on a repeated key, so every
        ' column name must be unique.
        pclsTableInfo.mdicColumns.Add(lclsColumnInfoID.mstrShName, lclsColumnInfoID)


        Dim lclsColumnInfoCheck As New clsTableInfo.clsColumnInfo
        ' Check is stored as BOOLEAN and shown as a centred 40-pixel checkbox; it is the only
        ' column with mblnDgvReadOnly False, so it is the only grid column users can edit.
        With lclsColumnInfoCheck
            .mstrShName = clsTableColumnStartupOrder.mcstrCheck
            .mstrDbType = "BOOLEAN"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrCheckHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewCheckBoxColumn
            .mintDgvWitdh = 40
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = DataGridViewContentAlignment.MiddleCenter
            .mblnDgvVisible = True
            .mblnDgvReadOnly = False
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoCheck.mstrShName, lclsColumnInfoCheck)


        Dim lclsColumnInfoName As New clsTableInfo.clsColumnInfo
        ' The text columns below share one pattern: TEXT type, nullable, shown and read-only. Only
        ' the header and the width change, from 80 to 138 pixels.
        With lclsColumnInfoName
            .mstrShName = clsTableColumnStartupOrder.mcstrName
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrNameHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 120
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = True
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoName.mstrShName, lclsColumnInfoName)


        Dim lclsColumnInfoCommand As New clsTableInfo.clsColumnInfo
        With lclsColumnInfoCommand
            .mstrShName = clsTableColumnStartupOrder.mcstrCommand
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrCommandHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 110
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = True
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoCommand.mstrShName, lclsColumnInfoCommand)


        Dim lclsColumnInfoWorkFolder As New clsTableInfo.clsColumnInfo
        With lclsColumnInfoWorkFolder
            .mstrShName = clsTableColumnStartupOrder.mcstrWorkFolder
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrWorkFolderHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 100
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = True
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoWorkFolder.mstrShName, lclsColumnInfoWorkFolder)

        Dim lclsColumnInfoParameter As New clsTableInfo.clsColumnInfo
        With lclsColumnInfoParameter
            .mstrShName = clsTableColumnStartupOrder.mcstrParameter
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrParameterHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 80
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = True
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoParameter.mstrShName, lclsColumnInfoParameter)


        Dim lclsColumnInfoWindowSize As New clsTableInfo.clsColumnInfo
        With lclsColumnInfoWindowSize
            .mstrShName = clsTableColumnStartupOrder.mcstrWindowSize
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrWindowSizeHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 90
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = True
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoWindowSize.mstrShName, lclsColumnInfoWindowSize)

        Dim lclsColumnInfoRunAs As New clsTableInfo.clsColumnInfo
        ' RunAs is kept in the table and grid metadata but has mblnDgvVisible False, so along with
        ' ID it is a hidden column.
        With lclsColumnInfoRunAs
            .mstrShName = clsTableColumnStartupOrder.mcstrRunAs
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrRunAsHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 120
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = False
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoRunAs.mstrShName, lclsColumnInfoRunAs)

        Dim lclsColumnInfoTaikiKaijo As New clsTableInfo.clsColumnInfo
        With lclsColumnInfoTaikiKaijo

            ' TaikiKaijo is added last and is the widest column at 138 pixels.
            .mstrShName = clsTableColumnStartupOrder.mcstrTaikiKaijo
            .mstrDbType = "TEXT"
            .mintDbLength = 0
            .mstrDefaultValue = String.Empty
            .menmDbPrimaryKey = enmOnOffValue.Off
            .menmDbNotNull = enmOnOffValue.Off
            .mblnDbTaisyo = True
            .mstrDgvHeaderText = clsTableColumnStartupOrder.mcstrTaikiKaijoHeaderText
            .mobjDgvType = New System.Windows.Forms.DataGridViewTextBoxColumn
            .mintDgvWitdh = 138
            .mintDgvLength = 0
            .mdgvcaDgvTextAlignment = Nothing
            .mblnDgvVisible = True
            .mblnDgvReadOnly = True
            .mblnDgvTaisyo = True
        End With

        pclsTableInfo.mdicColumns.Add(lclsColumnInfoTaikiKaijo.mstrShName, lclsColumnInfoTaikiKaijo)

    End Sub

End Class
