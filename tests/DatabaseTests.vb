Imports System.ComponentModel
Imports System.Threading

' Runs against the MariaDB server that tests/db/setup.sh starts on 127.0.0.1.
Public Class DatabaseTests
    Friend Const MySqlConnect As String = "server=127.0.0.1;database=selvirix_test;user id=selvirix; pwd=selvirix;"
    Friend Const OdbcConnect As String = "Driver={MariaDB Unicode};Server=127.0.0.1;Database=selvirix_test;Uid=selvirix;Pwd=selvirix;"

    Friend Shared Function MySqlSource(Optional connect As String = MySqlConnect) As CDataSource
        Dim ds As New CDataSource()
        ds.DataSourceType = DataSourceTypeEnum.MySQL
        ds.ConnectionType = ConnectionTypeEnum.MySQL
        ds.ConnectString = connect
        Return ds
    End Function

    Friend Shared Function OdbcSource(Optional connect As String = OdbcConnect) As CDataSource
        Dim ds As New CDataSource()
        ds.DataSourceType = DataSourceTypeEnum.ConnectString
        ds.ConnectionType = ConnectionTypeEnum.ODBC
        ds.ConnectString = connect
        Return ds
    End Function

    Private Shared Function RunSql(ds As CDataSource, sql As String, Optional ByRef affected As Long = 0) As DataTable
        Dim editor As New CSQLEditor(ds)
        editor.SQL = sql
        Return DataUtils.GetSQLData(editor, Nothing, affected)
    End Function

    <Fact>
    Public Sub ConnectionCheck_MySqlBadPasswordOrDatabase_GivesProviderMessage()
        Dim good = MySqlSource()
        DataUtils.GetDataSourceInformation(good)
        Assert.Equal("", DataUtils.IsConnectionValid(good.ConnectString, good.ConnectionType))
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() DataUtils.GetDataSourceInformation(MySqlSource(MySqlConnect.Replace("pwd=selvirix", "pwd=wrong"))))
        Assert.Contains("Access denied", ex.Message)
        ex = Assert.ThrowsAny(Of Exception)(Sub() DataUtils.GetDataSourceInformation(MySqlSource(MySqlConnect.Replace("selvirix_test", "nosuchdb"))))
        Assert.Contains("nosuchdb", ex.Message)
    End Sub

    <Fact>
    Public Sub ConnectionCheck_Odbc_GivesEmptyOrProviderMessage()
        Assert.Equal("", DataUtils.IsConnectionValid(OdbcConnect, ConnectionTypeEnum.ODBC))
        Assert.Contains("Access denied", DataUtils.IsConnectionValid(OdbcConnect.Replace("Pwd=selvirix", "Pwd=wrong"), ConnectionTypeEnum.ODBC))
        Assert.Contains("nosuchdb", DataUtils.IsConnectionValid(OdbcConnect.Replace("selvirix_test", "nosuchdb"), ConnectionTypeEnum.ODBC))
    End Sub

    <Fact>
    Public Sub DataSourceInformation_FillsProductAndQuoting()
        For Each ds In {MySqlSource()}
            DataUtils.GetDataSourceInformation(ds)
            Assert.False(String.IsNullOrEmpty(ds.ProductName))
            Assert.False(String.IsNullOrEmpty(ds.ProductVersion))
            Assert.Equal("`", ds.LeftDelimiter)
            Assert.Equal("`", ds.RightDelimiter)
        Next
    End Sub

    <Fact>
    Public Sub Schema_ListsTestTablesAndColumns()
        For Each ds In {MySqlSource()}
            Dim names = DataUtils.GetSchemaTableList(ds).Cast(Of CDataTable)().Select(Function(t) t.TableName).ToList()
            Assert.Contains("customers", names)
            Assert.Contains("customers_b", names)
            Dim cols = DataUtils.GetSchemaCollection("Columns", ds)
            Assert.Equal(5, cols.Select("TABLE_NAME = 'customers'").Length)
        Next
        Dim basic = DataUtils.GetBasicSchemaCollections(MySqlSource())
        For Each name In {"DataTypes", "DataSourceInformation", "Tables", "Columns", "Indexes", "Views", "ViewColumns"}
            Assert.True(basic.Tables.Contains(name), name)
        Next
        Assert.True(DataUtils.ExcludeDataObject(DataSourceTypeEnum.Access, "TABLE", "MSysObjects"))
        Assert.True(DataUtils.ExcludeDataObject(DataSourceTypeEnum.Excel, "TABLE", "Sheet1$"))
        Assert.False(DataUtils.ExcludeDataObject(DataSourceTypeEnum.MySQL, "TABLE", "customers"))
    End Sub

    Private Shared Function LoadWithWorker(table As CDataTable, cancel As Boolean, progress As List(Of Integer)) As DataTable
        Dim result As DataTable = Nothing
        Dim finished As New ManualResetEvent(False)
        Dim worker As New BackgroundWorker() With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        AddHandler worker.DoWork, Sub(s, e)
                                      If cancel Then worker.CancelAsync()
                                      result = DataUtils.GetTableData(table, worker)
                                  End Sub
        AddHandler worker.ProgressChanged, Sub(s, e)
                                               SyncLock progress
                                                   progress.Add(e.ProgressPercentage)
                                               End SyncLock
                                           End Sub
        AddHandler worker.RunWorkerCompleted, Sub(s, e) finished.Set()
        worker.RunWorkerAsync()
        Assert.True(finished.WaitOne(30000))
        Return result
    End Function

    <Fact>
    Public Sub TableData_LoadsRowsWithProgress_AndNothingWhenCancelled()
        For Each ds In {MySqlSource(), OdbcSource()}
            Dim table As New CDataTable("customers", ds)
            Dim progress As New List(Of Integer)
            Dim rows = LoadWithWorker(table, False, progress)
            Assert.Equal(5, rows.Rows.Count)
            Assert.Equal("Ann", rows.Select("id = 1")(0)("name"))
            Assert.Contains(100, progress)
            Assert.Null(LoadWithWorker(table, True, New List(Of Integer)))
        Next
    End Sub

    <Fact>
    Public Sub SqlEditor_SelectUpdateAndHistory()
        For Each ds In {MySqlSource(), OdbcSource()}
            Dim affected As Long = -1
            Dim result = RunSql(ds, "SELECT name FROM customers WHERE city = 'Oslo' ORDER BY id")
            Assert.Equal({"Ann", "Dee"}, result.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()).ToArray())
            Assert.Null(RunSql(ds, "UPDATE scratch SET v = v + 1", affected))
            Assert.Equal(2, affected)
            Dim ex = Assert.Throws(Of ApplicationException)(Function() RunSql(ds, ""))
            Assert.Equal("NeedSQL", ex.Message)
        Next
        Dim editor As New CSQLEditor(MySqlSource()) With {.MaxStatements = 2}
        For Each statement In {"SELECT 1", "SELECT 2", "SELECT 1", "SELECT 3"}
            editor.SQL = statement
            editor.AddSQLToList()
        Next
        Assert.Equal({"SELECT 1", "SELECT 3"}, editor.SQLStatements.ToArray())
        ' Bare line feeds in the history become CR LF.
        editor.SQL = "SELECT 4" & vbLf & "FROM customers"
        editor.AddSQLToList()
        editor.UpdateLineFeeds()
        Assert.Equal({"SELECT 3", "SELECT 4" & vbCrLf & "FROM customers"}, editor.SQLStatements.ToArray())
    End Sub

    Private Shared Function Column(ds As CDataSource, name As String, systemType As String, prefix As String) As CDataColumn
        If ds.ConnectionType = ConnectionTypeEnum.MySQL Then DataUtils.GetDataSourceInformation(ds)
        Dim table As New CDataTable("customers", ds)
        Return New CDataColumn(name, table) With {.ValueQuery = table.QueryName, .SystemDataType = systemType, .LiteralPrefix = prefix, .LiteralSuffix = prefix}
    End Function

    <Fact>
    Public Sub ValueTree_CountsAndGroupsColumnValues()
        For Each ds In {MySqlSource(), OdbcSource()}
            Dim city = Column(ds, "city", "System.String", """")
            DataUtils.GetTreeNavValueData(city.DataTable, city, Nothing)
            Assert.Equal(3, city.DistinctCount)
            Assert.Equal(5, city.TotalCount)
            Assert.Equal(4, city.ColValues.Rows.Count)
            Assert.Equal(2L, Convert.ToInt64(city.ColValues.Select("city = 'Oslo'")(0)(1)))
        Next
        Dim joined = Column(MySqlSource(), "joined", "System.DateTime", "")
        DataUtils.GetTreeNavValueData(joined.DataTable, joined, Nothing, True)
        Assert.Equal(4, joined.DistinctCount)
    End Sub

    Private Shared Function CountWhere(value As CDataValue, where As String) As Integer
        Return CInt(RunSql(value.DataColumn.DataTable.DataSource, "SELECT count(*) FROM customers WHERE " & where).Rows(0)(0))
    End Function

    <Fact>
    Public Sub WhereFragment_SelectsExactlyTheValueRows()
        Dim ds = MySqlSource()
        Dim cases = {
            (Column(ds, "name", "System.String", """"), "Bob", False, 1),
            (Column(ds, "amount", "System.Decimal", ""), "20.00", False, 1),
            (Column(ds, "joined", "System.DateTime", ""), New Date(2021, 3, 10).ToString(), False, 2),
            (Column(ds, "city", "System.String", """"), "", True, 1)}
        For Each c In cases
            Dim value As New CDataValue() With {.DataColumn = c.Item1, .ColValue = c.Item2, .IsNull = c.Item3}
            Assert.Equal(c.Item4, CountWhere(value, DataUtils.FormatWhereSQLValue(value)))
        Next
        Dim day As New CDataValue() With {.DataColumn = cases(2).Item1, .ColValue = New Date(2021, 3, 10).ToString()}
        Assert.Equal(2, CountWhere(day, DataUtils.FormatWhereSQLValue(day, True)))

        Dim odbc = OdbcSource()
        Dim text = Column(odbc, "name", "System.String", "")
        text.DataType = -9
        Dim quoted As New CDataValue() With {.DataColumn = text, .ColValue = "Bob"}
        Assert.Equal(1, CountWhere(quoted, DataUtils.FormatOdbcWhereSQLValue(quoted)))
        Dim nullCity As New CDataValue() With {.DataColumn = Column(odbc, "city", "System.String", ""), .IsNull = True}
        Assert.Equal(1, CountWhere(nullCity, DataUtils.FormatOdbcWhereSQLValue(nullCity)))
    End Sub
End Class
