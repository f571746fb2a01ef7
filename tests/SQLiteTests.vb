Imports System.Collections.ObjectModel
Imports StartupOrder

''' <summary>Opens the protected SQL runners of the database layer to the tests.</summary>
Friend Class clsSQLiteProbe
    Inherits clsSQLiteStartupOrder

    Public Sub New(ByVal pstrDataSource As String)
        MyBase.New(pstrDataSource)
    End Sub

    ''' <summary>
    ''' Each SQL string becomes its own clsSQL, kept in the order given. The whole collection goes
    ''' to one base runner, chosen by pblnTransaction, and that runner's Boolean result is returned
    ''' unchanged.
    ''' </summary>
    Public Function Run(ByVal pblnTransaction As Boolean, ByVal ParamArray pstrSQL() As String) As Boolean
        Dim col As New Collection(Of clsSQL)
        For Each str As String In pstrSQL
            col.Add(New clsSQL With {.mstrSQL = str})
        Next
        If pblnTransaction Then Return MFAutoExecuteNonQueryTransaction(col)
        Return MFAutoExecuteNonQueryWithoutTransaction(col)
    End Function

    ''' <summary>
    ''' A single statement goes through the base query runner, so the tests can read back rows
    ''' without the production list method.
    ''' </summary>
    Public Function Query(ByVal pstrSQL As String) As DataTable
        Return MFAutoExecuteQuery(New clsSQL With {.mstrSQL = pstrSQL})
    End Function
End Class

Public Class SQLiteTests
    ''' <summary>
    ''' A new GUID folder per instance means each test, which xUnit runs on a fresh instance, starts
    ''' without a database file and shares no rows with other tests.
    ''' </summary>
    Private ReadOnly mstrFile As String = Path.Combine(Path.GetTempPath(), "so_db_" & Guid.NewGuid.ToString("N"), "StartupOrder.sqlite3")

    Public Sub New()
        ' The folder is created here so that the path already exists when the database layer opens
        ' the file inside it.
        Directory.CreateDirectory(Path.GetDirectoryName(mstrFile))
    End Sub

    <Fact>
    Public Sub CheckDataBaseCreatesTheTableOnceAndThenFindsIt()
        Using db As New clsSQLiteProbe(mstrFile)
            Assert.True(db.MFCechkDataBase())
            Dim dtl As DataTable = db.Query("PRAGMA table_info('StartupOrder')")
            Dim lst As New List(Of String)
            For Each row As DataRow In dtl.Rows
                lst.Add(row("name").ToString & ":" & row("type").ToString & ":" & row("pk").ToString)
            Next
            Assert.Equal({"ID:INTEGER:1", "Check:BOOLEAN:0", "Name:TEXT:0", "Command:TEXT:0", "WorkFolder:TEXT:0",
                          "Parameter:TEXT:0", "WindowSize:TEXT:0", "RunAs:TEXT:0", "TaikiKaijo:TEXT:0"}, lst)
            ' A second check finds the table and does not try to create it again.
            Assert.True(db.MFCechkDataBase())
        End Using
    End Sub

    <Fact>
    Public Sub StartupOrderListComesBackInIdOrder()
        Using db As New clsSQLiteProbe(mstrFile)
            ' The table must exist in the empty file before the inserts run.
            db.MFCechkDataBase()
            ' The rows go in as IDs 3, 1, 2, so the expected first, second, third order is not
            ' simply the insert order.
            Assert.True(db.Run(False,
                "INSERT INTO [StartupOrder] ([ID], [Name]) VALUES (3, 'third')",
                "INSERT INTO [StartupOrder] ([ID], [Name]) VALUES (1, 'first')",
                "INSERT INTO [StartupOrder] ([ID], [Name]) VALUES (2, 'second')"))
            ' dtl is filled through the argument, while the function's own result only reports
            ' success.
            Dim dtl As DataTable = Nothing
            Assert.True(db.MFGetStartupOrderList(dtl))
            Assert.Equal({"first", "second", "third"}, (From r As DataRow In dtl.Rows Select CStr(r("Name"))).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub FailingStatementRollsTheTransactionBack()
        Using db As New clsSQLiteProbe(mstrFile)
            db.MFCechkDataBase()
            ' The second statement fails on a missing table, so the transaction must also undo the
            ' first insert, leaving zero rows.
            Assert.False(db.Run(True,
                "INSERT INTO [StartupOrder] ([ID], [Name]) VALUES (1, 'kept?')",
                "INSERT INTO [NoSuchTable] ([ID]) VALUES (1)"))
            Assert.Equal(0, db.Query("SELECT * FROM [StartupOrder]").Rows.Count)
            ' Without a transaction the statements before the failure stay.
            Assert.False(db.Run(False,
                "INSERT INTO [StartupOrder] ([ID], [Name]) VALUES (1, 'kept')",
                "INSERT INTO [NoSuchTable] ([ID]) VALUES (1)"))
            ' After the rollback the table was empty, so ID 1 is free and the one kept row is the
            ' first insert.
            Assert.Equal(1, db.Query("SELECT * FROM [StartupOrder]").Rows.Count)
        End Using
    End Sub
End Class
