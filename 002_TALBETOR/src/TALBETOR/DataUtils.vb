Imports System.Globalization
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports MySql.Data.MySqlClient
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Globalization.DateTimeFormatInfo
Imports System.Text
Imports TALBETOR

Namespace TALBETOR
''' <summary>
''' Holds no fields: every method is Shared and receives the data source, table or editor it works
''' on as an argument, so each call sets up and tears down its own connection.
''' </summary>
Public Class DataUtils
#Region "ActionStatus"
    ''' <summary>
    ''' Progress callback shape that carries a position as both a percentage and a current-of-total
    ''' count, plus a message; callers decide what the Boolean result means.
    ''' </summary>
    Public Delegate Function DataStatus(ByVal PercentComplete As Integer, _
                                          ByVal CurrentCount As Integer, _
                                          ByVal TotalCount As Integer, _
                                          ByVal Message As String) As Boolean
    ''' <summary>
    ''' Progress callback used by the tree-navigation methods: they pass 10, 35 and 100 with a
    ''' message and return at once when the callback answers True, leaving the CDataColumn filled
    ''' only as far as it got.
    ''' </summary>
    Public Delegate Function ActionStatus(ByVal PercentComplete As Integer, _
                                          ByVal Message As String) As Boolean
#End Region
#Region "DataTable"
    ''' <summary>
    ''' Builds a two-column table holding one row per column of the given table, with the column
    ''' name first and its data type second, suitable for binding to a picker.
    ''' </summary>
    Public Shared Function GetDataTableColumnPickList(ByVal DataTable As DataTable) As DataTable
        Try
            ' The schema is built before the null check so that even a Nothing input yields a
            ' table with both columns defined.
            Dim ItemTable As DataTable = New DataTable("ColumnPickList")

            With ItemTable
                Dim col As DataColumn
                ' ColumnName is mandatory; a source column always has a name, so every added row
                ' satisfies this constraint.
                col = New DataColumn("ColumnName", GetType(System.String))
                col.Caption = "ColumnNameCaption"
                col.AllowDBNull = False
                .Columns.Add(col)
                ' Declared as String and nullable although the rows below supply the column's
                ' DataType value.
                col = New DataColumn("DataType", GetType(System.String))
                col.Caption = "DataTypeCaption"
                col.AllowDBNull = True
                .Columns.Add(col)
            End With
            ' A Nothing input is not an error: the caller gets the empty two-column table back.
            If DataTable Is Nothing Then Return ItemTable
            ' Rows follow the source table's column order, so the picker lists columns in ordinal
            ' order.
            For Each DataColumn As DataColumn In DataTable.Columns
                ItemTable.Rows.Add(New Object() {DataColumn.ColumnName, DataColumn.DataType})
            Next
            Return ItemTable
        Catch ex As Exception
            ' Any failure is rethrown as SystemException with the method name joined directly onto
            ' the message and the original exception kept as InnerException.
            Throw New SystemException("GetTableColumnPickList" + ex.Message, ex)
        End Try
    End Function
#End Region
#Region "SchemaList"
    ''' <summary>
    ''' Lists the tables of a data source as CDataTable objects bound to that same source, reading
    ''' the provider's Tables schema collection over a short-lived connection built through
    ''' DbProviderFactories.
    ''' </summary>
    Public Shared Function GetSchemaTableList(ByVal DataSource As CDataSource) As ArrayList
        Try
            Dim xTableList As New ArrayList
            Dim connection As DbConnection
            ' restrictions(3) declares four slots, indexes 0 to 3; only the last is set below, and
            ' slots left as Nothing place no restriction on that part of the schema query.
            Dim dataTable As DataTable, restrictions(3) As String, _
                dataRow As DataRow, dbProviderFactory As DbProviderFactory
            ' Provider selection by ConnectionType; any value not listed uses the OleDb factory.
            Select Case DataSource.ConnectionType
                Case ConnectionTypeEnum.MySQL
                    ' The MySql factory is obtained from an in-memory one-row table rather than by
                    ' invariant name: GetFactory(DataRow) loads the factory type named in the
                    ' AssemblyQualifiedName column, so the row must keep that column.
                    Dim mySqlFactoryTable As New DataTable
                    With mySqlFactoryTable
                        .Columns.Add("InvariantName")
                        With .Columns.Add("Description")
                        End With
                        With .Columns.Add("Name")
                        End With
                        .Columns.Add("AssemblyQualifiedName")
                        .Rows.Add("MySql.Data.MySqlClient", "MySql.Data.MySqlClient.MySqlClientFactory", "MySql Data Provider", "MySql.Data.MySqlClient.MySqlClientFactory, MySql.Data, Version=26.10.0.0, Culture=neutral, PublicKeyToken=c5687fc88969c44d")
                    End With
                    ' Rows(0) is the single row added just above.
                    dbProviderFactory = DbProviderFactories.GetFactory(mySqlFactoryTable.Rows(0))
                Case ConnectionTypeEnum.OLE
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
                Case ConnectionTypeEnum.ODBC
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.Odbc")
                Case ConnectionTypeEnum.Oracle
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OracleClient")
                Case ConnectionTypeEnum.SQLServer
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
                Case Else
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
            End Select
            ' The factory yields a provider-neutral DbConnection, so the rest of the method works
            ' the same for every back end; Using disposes it on return or on exception.
            connection = dbProviderFactory.CreateConnection()
            Using connection
                connection.ConnectionString = DataSource.ConnectString
                connection.Open()
                ' File-based sources (Access, Excel, Text) restrict the Tables collection by the
                ' fourth restriction, table type, to "TABLE"; every other source type gets the
                ' unrestricted collection, so views and system tables may also appear.
                Select Case DataSource.DataSourceType
                    Case DataSourceTypeEnum.Access, _
                         DataSourceTypeEnum.Excel, _
                         DataSourceTypeEnum.Access97_2003, _
                         DataSourceTypeEnum.Excel97_2003, _
                         DataSourceTypeEnum.Text
                        ' Only index 3 is filled, so catalog, schema and name are left open and
                        ' every table of that type is returned.
                        restrictions(3) = "TABLE"
                        dataTable = connection.GetSchema("Tables", restrictions)
                    Case Else
                        dataTable = connection.GetSchema("Tables")
                End Select

                ' Each schema row must expose a TABLE_NAME column; if a provider's Tables
                ' collection lacks it, Item throws and the error is wrapped below.
                For Each dataRow In dataTable.Rows
                    xTableList.Add(New CDataTable(dataRow.Item("TABLE_NAME").ToString, DataSource))
                Next dataRow
                ' Returning from inside Using still disposes the connection; the list itself holds
                ' only names and the DataSource reference.
                Return xTableList
            End Using
        Catch ex As Exception
            ' Wraps any failure, from factory lookup to schema read, in a SystemException whose
            ' message starts with the method name.
            Throw New SystemException("GetSchemaTableList: " + ex.Message, ex)
        End Try
    End Function
#End Region
#Region "SchemaCollections"
    ''' <summary>
    ''' Fetches every schema collection the provider advertises and gathers them into one DataSet,
    ''' one table per collection, skipping any collection the provider refuses to return.
    ''' </summary>
    Public Shared Function GetAllSchemaCollections(ByRef DataSource As CDataSource) As System.Data.DataSet
        Try
            Dim dsSchemaCollections As New DataSet()
            Dim connection As DbConnection
            Dim dbProviderFactory As DbProviderFactory
            Dim ProviderTable As DataTable, ProviderRow As DataRow
            ' Same factory selection as in GetSchemaTableList, with OleDb as the fallback.
            Select Case DataSource.ConnectionType
                Case ConnectionTypeEnum.MySQL
                    Dim mySqlFactoryTable As New DataTable
                    With mySqlFactoryTable
                        .Columns.Add("InvariantName")
                        With .Columns.Add("Description")
                        End With
                        With .Columns.Add("Name")
                        End With
                        .Columns.Add("AssemblyQualifiedName")
                        .Rows.Add("MySql.Data.MySqlClient", "MySql.Data.MySqlClient.MySqlClientFactory", "MySql Data Provider", "MySql.Data.MySqlClient.MySqlClientFactory, MySql.Data, Version=26.10.0.0, Culture=neutral, PublicKeyToken=c5687fc88969c44d")
                    End With
                    dbProviderFactory = DbProviderFactories.GetFactory(mySqlFactoryTable.Rows(0))
                Case ConnectionTypeEnum.OLE
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
                Case ConnectionTypeEnum.ODBC
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.Odbc")
                Case ConnectionTypeEnum.Oracle
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OracleClient")
                Case ConnectionTypeEnum.SQLServer
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
                Case Else
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
            End Select
            connection = dbProviderFactory.CreateConnection()
            Using connection
                connection.ConnectionString = DataSource.ConnectString
                connection.Open()
                ' GetSchema with no collection name returns the provider's MetaDataCollections
                ' table, one row per collection it supports, with the collection name in the first
                ' column.
                ProviderTable = connection.GetSchema

                ' Nothing, not an empty DataSet, is returned when there is no metadata table or it
                ' has no rows, so callers must check for Nothing.
                If ProviderTable Is Nothing Then Return Nothing
                'If we got the schema table, try to get the schemas and
                'add them to the DataSet.
                If ProviderTable.Rows.Count <= 0 Then Return Nothing
                ' Item(0) is taken as the collection name; each collection is requested with no
                ' restrictions, and a collection that fails, for example one that needs
                ' restrictions or a duplicate table name in the DataSet, is dropped by the inner
                ' Try while the loop continues.
                For Each ProviderRow In ProviderTable.Rows
                    Try
                        'Add the schema table to the DataSet
                        dsSchemaCollections.Tables.Add(connection.GetSchema(ProviderRow.Item(0).ToString))
                    Catch ex As Exception
                        'No Code Necessary. If this fails the user can still try something else.
                    End Try
                Next
                ' The DataSet may hold fewer tables than the metadata listed, and may even be
                ' empty if every request failed.
                Return dsSchemaCollections
            End Using
        Catch ex As Exception
            ' Only failures outside the per-collection loop, such as opening the connection, reach
            ' this handler.
            Throw New SystemException("GetAllSchemaCollections" + ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Fetches a fixed set of schema collections, five for every provider plus view collections for
    ''' some back ends, into one DataSet; unlike GetAllSchemaCollections, a single failing
    ''' collection aborts the whole call.
    ''' </summary>
    Public Shared Function GetBasicSchemaCollections(ByRef DataSource As CDataSource) As System.Data.DataSet
        Try
            Dim dsSchemaCollections As New DataSet()
            Dim connection As DbConnection
            Dim dbProviderFactory As DbProviderFactory
            Select Case DataSource.ConnectionType
                Case ConnectionTypeEnum.MySQL
                    Dim mySqlFactoryTable As New DataTable
                    With mySqlFactoryTable
                        .Columns.Add("InvariantName")
                        With .Columns.Add("Description")
                        End With
                        With .Columns.Add("Name")
                        End With
                        .Columns.Add("AssemblyQualifiedName")
                        .Rows.Add("MySql.Data.MySqlClient", "MySql.Data.MySqlClient.MySqlClientFactory", "MySql Data Provider", "MySql.Data.MySqlClient.MySqlClientFactory, MySql.Data, Version=26.10.0.0, Culture=neutral, PublicKeyToken=c5687fc88969c44d")
                    End With
                    dbProviderFactory = DbProviderFactories.GetFactory(mySqlFactoryTable.Rows(0))
                Case ConnectionTypeEnum.OLE
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
                Case ConnectionTypeEnum.ODBC
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.Odbc")
                Case ConnectionTypeEnum.Oracle
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OracleClient")
                Case ConnectionTypeEnum.SQLServer
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
                Case Else
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
            End Select
            connection = dbProviderFactory.CreateConnection()
            Using connection
                connection.ConnectionString = DataSource.ConnectString
                connection.Open()
                ' Each GetSchema result is named after its collection, so the five tables can
                ' share the DataSet without name clashes; any provider that lacks one of these
                ' collections throws and the whole call fails.
                dsSchemaCollections.Tables.Add(connection.GetSchema("DataTypes"))
                dsSchemaCollections.Tables.Add(connection.GetSchema("DataSourceInformation"))
                dsSchemaCollections.Tables.Add(connection.GetSchema("Tables"))
                dsSchemaCollections.Tables.Add(connection.GetSchema("Columns"))
                dsSchemaCollections.Tables.Add(connection.GetSchema("Indexes"))
                ' Extra view collections depend on the connection type: Oracle adds Views, MySQL
                ' adds Views and ViewColumns, and other types add nothing.
                Select Case DataSource.ConnectionType
                    Case ConnectionTypeEnum.Oracle
                        dsSchemaCollections.Tables.Add(connection.GetSchema("Views"))
                    Case ConnectionTypeEnum.MySQL
                        dsSchemaCollections.Tables.Add(connection.GetSchema("Views"))
                        dsSchemaCollections.Tables.Add(connection.GetSchema("ViewColumns"))
                    Case ConnectionTypeEnum.ODBC
                        ' For ODBC the back end is known only through DatabaseType; only a MySQL
                        ' back end gets the Views collection, every other ODBC back end stays at
                        ' five tables.
                        Select Case DataSource.DatabaseType
                            Case DatabaseTypeEnum.MySQL
                                dsSchemaCollections.Tables.Add(connection.GetSchema("Views"))
                        End Select
                End Select
                ' Table order in the DataSet follows the Add order above, so positional access by
                ' callers depends on that sequence.
                Return dsSchemaCollections
            End Using
        Catch ex As Exception
            Throw New SystemException("GetBasicSchemaCollections" + ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns one named schema collection with no restrictions; the provider decides whether the
    ''' name is valid and throws for names it does not support, which is wrapped below.
    ''' </summary>
    Public Shared Function GetSchemaCollection(ByVal CollectionName As String, ByRef DataSource As CDataSource) As DataTable
        Try
            Dim connection As DbConnection
            Dim dbProviderFactory As DbProviderFactory
            Select Case DataSource.ConnectionType
                Case ConnectionTypeEnum.MySQL
                    Dim mySqlFactoryTable As New DataTable
                    With mySqlFactoryTable
                        .Columns.Add("InvariantName")
                        With .Columns.Add("Description")
                        End With
                        With .Columns.Add("Name")
                        End With
                        .Columns.Add("AssemblyQualifiedName")
                        .Rows.Add("MySql.Data.MySqlClient", "MySql.Data.MySqlClient.MySqlClientFactory", "MySql Data Provider", "MySql.Data.MySqlClient.MySqlClientFactory, MySql.Data, Version=26.10.0.0, Culture=neutral, PublicKeyToken=c5687fc88969c44d")
                    End With
                    dbProviderFactory = DbProviderFactories.GetFactory(mySqlFactoryTable.Rows(0))
                Case ConnectionTypeEnum.OLE
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
                Case ConnectionTypeEnum.ODBC
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.Odbc")
                Case ConnectionTypeEnum.Oracle
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OracleClient")
                Case ConnectionTypeEnum.SQLServer
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
                Case Else
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
            End Select
            connection = dbProviderFactory.CreateConnection()
            Using connection
                connection.ConnectionString = DataSource.ConnectString
                connection.Open()
                ' GetSchema returns a filled, disconnected DataTable, so it stays usable after the
                ' Using block disposes the connection.
                Return connection.GetSchema(CollectionName)
            End Using
        Catch ex As Exception
            ' The collection name is not included in the wrapped message, only the method name and
            ' the provider's message.
            Throw New SystemException("GetSchemaCollection" + ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Lists the views of Access data sources as CDataTable objects; for every other DataSourceType
    ''' it returns Nothing, not an empty list.
    ''' </summary>
    Public Shared Function GetSchemaViewList(ByVal DataSource As CDataSource) As ArrayList
        Try
            Dim xTableList As New ArrayList
            Dim connection As DbConnection
            Dim dataTable As DataTable, restrictions(3) As String, _
                dataRow As DataRow, dbProviderFactory As DbProviderFactory
            Select Case DataSource.ConnectionType
                Case ConnectionTypeEnum.MySQL
                    Dim mySqlFactoryTable As New DataTable
                    With mySqlFactoryTable
                        .Columns.Add("InvariantName")
                        With .Columns.Add("Description")
                        End With
                        With .Columns.Add("Name")
                        End With
                        .Columns.Add("AssemblyQualifiedName")
                        .Rows.Add("MySql.Data.MySqlClient", "MySql.Data.MySqlClient.MySqlClientFactory", "MySql Data Provider", "MySql.Data.MySqlClient.MySqlClientFactory, MySql.Data, Version=26.10.0.0, Culture=neutral, PublicKeyToken=c5687fc88969c44d")
                    End With
                    dbProviderFactory = DbProviderFactories.GetFactory(mySqlFactoryTable.Rows(0))
                Case ConnectionTypeEnum.OLE
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
                Case ConnectionTypeEnum.ODBC
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.Odbc")
                Case ConnectionTypeEnum.Oracle
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OracleClient")
                Case ConnectionTypeEnum.SQLServer
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
                Case Else
                    dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
            End Select
            connection = dbProviderFactory.CreateConnection()
            Using connection
                connection.ConnectionString = DataSource.ConnectString
                connection.Open()
                ' Both Access types read the Views collection without restrictions; any other
                ' source type exits before the loop.
                Select Case DataSource.DataSourceType
                    Case DataSourceTypeEnum.Access
                        dataTable = connection.GetSchema("Views")

                    Case DataSourceTypeEnum.Access97_2003
                        dataTable = connection.GetSchema("Views")
                    ' The Using block still disposes the connection on this early return.
                    Case Else
                        Return Nothing
                End Select

                ' Relies on the Views collection exposing a TABLE_NAME column, as the Tables loop
                ' in GetSchemaTableList does.
                For Each dataRow In dataTable.Rows
                    xTableList.Add(New CDataTable(dataRow.Item("TABLE_NAME").ToString, DataSource))
                Next dataRow
                Return xTableList
            End Using
        Catch ex As Exception
            Throw New SystemException("GetSchemaTableList: " + ex.Message, ex)
        End Try
    End Function
#End Region
#Region "TableData"
    ''' <summary>
    ''' Entry point for reading a table's rows: dispatches on ConnectionType to the
    ''' provider-specific reader, with OleDb for unknown types. GetData may be Nothing to run
    ''' without progress or cancellation; a non-empty SpecialQuery replaces the generated SELECT.
    ''' </summary>
    Public Shared Function GetTableData(ByVal DataTable As CDataTable, _
        ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
        Optional ByVal SpecialQuery As String = "") As System.Data.DataTable
        ' DataTable here is a CDataTable, and its DataSource decides which provider reader runs.
        Select Case DataTable.DataSource.ConnectionType
            Case ConnectionTypeEnum.MySQL
                Return GetMySQLTableData(DataTable, GetData, SpecialQuery)
            Case ConnectionTypeEnum.OLE
                Return GetOleDBTableData(DataTable, GetData, SpecialQuery)
            Case ConnectionTypeEnum.ODBC
                Return GetOdbcTableData(DataTable, GetData, SpecialQuery)
            Case ConnectionTypeEnum.Oracle
                Return GetOracleTableData(DataTable, GetData, SpecialQuery)
            Case ConnectionTypeEnum.SQLServer
                Return GetSQLServerTableData(DataTable, GetData, SpecialQuery)
            ' Unlisted connection types are read through OleDb.
            Case Else
                Return GetOleDBTableData(DataTable, GetData, SpecialQuery)
        End Select
    End Function
    ''' <summary>
    ''' Reads a table through OleDb. Returns Nothing when the BackgroundWorker asks to cancel at one
    ''' of its checkpoints, otherwise a filled DataTable, possibly with zero rows, so callers must
    ''' tell Nothing from an empty table.
    ''' </summary>
    Public Shared Function GetOleDBTableData(ByVal DataTable As CDataTable, _
       ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
       Optional ByVal SpecialQuery As String = "") As System.Data.DataTable
        ' Command and adapter are created before the Try so the Finally always has objects to
        ' dispose, including when the method exits early on cancellation.
        Dim command As New OleDbCommand()
        Dim dataAdapter As New OleDbDataAdapter()
        ' GetString returns Nothing, rather than throwing, for a key missing from the
        ' TALBETOR.AppUtils resources.
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        ' The connection is never opened here: Fill opens a closed connection itself and closes it
        ' again when done.
        Try
            Dim resultTable As New DataTable
            Dim intState As Integer = 0
            Using connection As New OleDbConnection(DataTable.DataSource.ConnectString)
                ' ReportProgress throws InvalidOperationException unless the worker has
                ' WorkerReportsProgress set, so a non-Nothing GetData must be configured for
                ' progress.
                If GetData IsNot Nothing Then
                    ' Cancellation is polled only at fixed points, before setup, before building
                    ' the query and after Fill; a long Fill itself is not interrupted.
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Selecting"))
                End If
                ' VB string equality treats Nothing as equal to "", so a SpecialQuery of Nothing
                ' also takes the generated SELECT.
                If SpecialQuery = "" Then
                    If DataTable.SelectDefault = "" Then
                        ' With QueryName "Orders" and no SelectDefault this sends "SELECT * FROM
                        ' Orders"; QueryName is inserted exactly as stored, so any delimiters must
                        ' already be part of it.
                        command.CommandText = "SELECT * FROM " + DataTable.QueryName
                    Else
                        ' SelectDefault is the whole column list; for example "Id, Name" with
                        ' QueryName "Orders" gives "SELECT Id, Name FROM Orders".
                        command.CommandText = "SELECT " + DataTable.SelectDefault + " FROM " + DataTable.QueryName
                    End If
                Else
                    ' A custom query is used verbatim and may be any SQL the provider accepts
                    ' through Fill.
                    command.CommandText = SpecialQuery
                End If
                ' The adapter built here, wrapping the configured command, replaces the one
                ' created at the top, and the Finally disposes this one.
                dataAdapter = New OleDbDataAdapter(command)
                ' Reports 60 percent with no user state, so a progress handler must tolerate a
                ' Nothing UserState.
                If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                ' Fill infers the schema and adds all rows; the row count it returns is not kept.
                dataAdapter.Fill(resultTable)
                If GetData IsNot Nothing Then
                    ' Checked after Fill has finished, so cancelling this late discards rows
                    ' already read; Cancel and Return both belong to the single-line If.
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Done"))
                End If
                ' Disposing the connection inside the Using block is harmless because Dispose may
                ' be called more than once; End Using disposes it again.
                connection.Dispose()
            End Using
            ' resultTable is disconnected, so it remains valid after the connection is gone.
            Return resultTable
        Catch ex As Exception
            ' Failures are rethrown as ApplicationException with the method name prefixed; the
            ' Finally below still runs first.
            Throw New ApplicationException("GetOleDBTableData: " + ex.Message, ex)
        Finally
            ' Both statements after Then are part of the single-line If, so the variable is
            ' cleared only when there was something to dispose.
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' ODBC twin of GetOleDBTableData with the same query rules, progress points and
    ''' Nothing-on-cancel contract.
    ''' </summary>
    Public Shared Function GetOdbcTableData(ByVal DataTable As CDataTable, _
   ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
   Optional ByVal SpecialQuery As String = "") As System.Data.DataTable
        Dim command As New OdbcCommand()
        Dim dataAdapter As New OdbcDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim resultTable As New DataTable
            Dim recordsAffected As Integer
            Dim intState As Integer = 0
            ' OdbcConnection takes the data source's connect string as is; the driver named in it
            ' decides the SQL dialect that the generated SELECT must satisfy.
            Using connection As New OdbcConnection(DataTable.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Selecting"))
                End If
                If SpecialQuery = "" Then
                    If DataTable.SelectDefault = "" Then
                        command.CommandText = "SELECT * FROM " + DataTable.QueryName
                    Else
                        command.CommandText = "SELECT " + DataTable.SelectDefault + " FROM " + DataTable.QueryName
                    End If
                Else
                    command.CommandText = SpecialQuery
                End If
                dataAdapter = New OdbcDataAdapter(command)
                If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                ' The filled row count is stored in recordsAffected but not returned; callers read
                ' the row count from the table.
                recordsAffected = dataAdapter.Fill(resultTable)
                If GetData IsNot Nothing Then
                    ' The late cancellation check discards a completed fill and returns Nothing,
                    ' as in the OleDb version.
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Done"))
                End If
                connection.Dispose()
            End Using
            Return resultTable
        Catch ex As Exception
            Throw New ApplicationException("GetOdbcTableData: " + ex.Message, ex)
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' SQL Server twin of GetOleDBTableData using SqlClient, with identical query building,
    ''' progress points and cancellation behaviour.
    ''' </summary>
    Public Shared Function GetSQLServerTableData(ByVal DataTable As CDataTable, _
       ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
       Optional ByVal SpecialQuery As String = "") As System.Data.DataTable
        Dim command As New SqlCommand()
        Dim dataAdapter As New SqlDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim resultTable As New DataTable
            Dim intState As Integer = 0
            ' Connection failures surface when Fill opens the connection, not when the
            ' SqlConnection is constructed.
            Using connection As New SqlConnection(DataTable.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Selecting"))
                End If
                If SpecialQuery = "" Then
                    If DataTable.SelectDefault = "" Then
                        command.CommandText = "SELECT * FROM " + DataTable.QueryName
                    Else
                        command.CommandText = "SELECT " + DataTable.SelectDefault + " FROM " + DataTable.QueryName
                    End If
                Else
                    command.CommandText = SpecialQuery
                End If
                ' The adapter is created only after CommandText is final, since it uses the
                ' command as its SelectCommand.
                dataAdapter = New SqlDataAdapter(command)
                If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                ' Fill's row count is held locally and not passed on.
                Dim recordsAffected As Integer = dataAdapter.Fill(resultTable)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Done"))
                End If
                connection.Dispose()
            End Using
            Return resultTable
        Catch ex As Exception
            Throw New ApplicationException("GetOleDBTableData: " + ex.Message, ex)
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Oracle twin of GetOleDBTableData using the OracleClient provider with the same behaviour.
    ''' </summary>
    Public Shared Function GetOracleTableData(ByVal DataTable As CDataTable, _
    ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
    Optional ByVal SpecialQuery As String = "") As System.Data.DataTable
        Dim command As New OracleCommand()
        Dim dataAdapter As New OracleDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim resultTable As New DataTable
            Dim intState As Integer = 0
            ' The generated "SELECT ... FROM" text is sent to Oracle exactly as built, so
            ' QueryName must already be in a form Oracle accepts.
            Using connection As New OracleConnection(DataTable.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Selecting"))
                End If
                If SpecialQuery = "" Then
                    If DataTable.SelectDefault = "" Then
                        command.CommandText = "SELECT * FROM " + DataTable.QueryName
                    Else
                        command.CommandText = "SELECT " + DataTable.SelectDefault + " FROM " + DataTable.QueryName
                    End If
                Else
                    command.CommandText = SpecialQuery
                End If
                dataAdapter = New OracleDataAdapter(command)
                If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                ' Fill opens and closes the Oracle connection around the read; the count it
                ' returns is not used.
                Dim recordsAffected As Integer = dataAdapter.Fill(resultTable)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Done"))
                End If
                connection.Dispose()
            End Using
            Return resultTable
        Catch ex As Exception
            Throw New ApplicationException("GetOracleTableData: " + ex.Message, ex)
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' MySQL twin of GetOleDBTableData using the MySql.Data client, with the same query rules and
    ''' Nothing-on-cancel contract.
    ''' </summary>
    Public Shared Function GetMySQLTableData(ByVal DataTable As CDataTable, _
         ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
         Optional ByVal SpecialQuery As String = "") As System.Data.DataTable
        Dim command As New MySqlCommand()
        Dim dataAdapter As New MySqlDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim resultTable As New DataTable
            Dim intState As Integer = 0
            ' A MySqlConnection is created directly here, unlike the factory-row approach used for
            ' schema reads.
            Using connection As New MySqlConnection(DataTable.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Selecting"))
                End If
                If SpecialQuery = "" Then
                    If DataTable.SelectDefault = "" Then
                        command.CommandText = "SELECT * FROM " + DataTable.QueryName
                    Else
                        command.CommandText = "SELECT " + DataTable.SelectDefault + " FROM " + DataTable.QueryName
                    End If
                Else
                    command.CommandText = SpecialQuery
                End If
                dataAdapter = New MySqlDataAdapter(command)
                If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                ' The row count returned by Fill is discarded; the caller gets only the table.
                dataAdapter.Fill(resultTable)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Done"))
                End If
                connection.Dispose()
            End Using
            Return resultTable
        Catch ex As Exception
            Throw New ApplicationException("GetMySQLTableData: " + ex.Message, ex)
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
#End Region
#Region "SQLData"
    ''' <summary>
    ''' Runs the SQL text held by a CSQLEditor against its data source, dispatching on
    ''' ConnectionType with OleDb as the fallback. A SELECT returns a table; any other statement
    ''' returns Nothing and reports its count through RecordsAffected, which a SELECT leaves
    ''' unchanged.
    ''' </summary>
    Public Shared Function GetSQLData(ByVal SQLEditor As CSQLEditor, _
       ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
       ByRef RecordsAffected As Long) As System.Data.DataTable
        ' The editor's DataSource, not the editor itself, decides which provider runs the SQL.
        Select Case SQLEditor.DataSource.ConnectionType
            Case ConnectionTypeEnum.MySQL
                Return GetMySQLSQLData(SQLEditor, GetData, RecordsAffected)
            Case ConnectionTypeEnum.OLE
                Return GetOleDBSQLData(SQLEditor, GetData, RecordsAffected)
            Case ConnectionTypeEnum.ODBC
                Return GetOdbcSQLData(SQLEditor, GetData, RecordsAffected)
            Case ConnectionTypeEnum.Oracle
                Return GetOracleSQLData(SQLEditor, GetData, RecordsAffected)
            Case ConnectionTypeEnum.SQLServer
                Return GetSQLServerSQLData(SQLEditor, GetData, RecordsAffected)
            Case Else
                Return GetOleDBSQLData(SQLEditor, GetData, RecordsAffected)
        End Select
    End Function
    ''' <summary>
    ''' OleDb executor for editor SQL. There is no Catch, so provider errors reach the caller
    ''' unwrapped; an empty SQL string raises an ApplicationException whose message is the "NeedSQL"
    ''' resource text.
    ''' </summary>
    Public Shared Function GetOleDBSQLData(ByVal SQLEditor As CSQLEditor, _
       ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
       ByRef RecordsAffected As Long) As System.Data.DataTable
        ' Created up front so the Finally can dispose them on every exit path, including the early
        ' returns on cancellation.
        Dim command As New OleDbCommand()
        Dim dataAdapter As New OleDbDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim dataTable As New DataTable
            Dim intState As Integer = 0
            ' The connection stays closed until either Fill opens it or the non-SELECT branch
            ' opens it explicitly.
            Using connection As New OleDbConnection(SQLEditor.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Executing"))
                End If
                ' Nothing also compares equal to "" here, so a missing SQL text raises the same
                ' exception as an empty one.
                If SQLEditor.SQL <> "" Then
                    command.CommandText = SQLEditor.SQL
                Else
                    Throw New ApplicationException(rm.GetString("NeedSQL"))
                End If
                'If the SQL string starts with a SELECT then return a data table, else just run it.
                If SQLEditor.SQL.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ").Trim.ToUpper.StartsWith("SELECT") Then
                    ' Carriage returns, line feeds and tabs become spaces before trimming, so
                    ' "\r\n\tselect * from t" normalises to "SELECT * FROM T" and takes this
                    ' branch; text that begins with anything else, such as a comment or WITH, goes
                    ' to ExecuteNonQuery instead.
                    dataAdapter = New OleDbDataAdapter(command)
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    Dim recordsFilled As Integer = dataAdapter.Fill(dataTable)
                Else
                    ' Unlike Fill, ExecuteNonQuery needs an already open connection, hence the
                    ' explicit open.
                    If connection.State = ConnectionState.Closed Then connection.Open()
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    ' The provider's affected-row count is widened from Integer into the caller's
                    ' Long.
                    RecordsAffected = command.ExecuteNonQuery
                    ' Clearing the table tells the caller that no result set exists and that
                    ' RecordsAffected holds the outcome.
                    dataTable = Nothing
                End If
                If GetData IsNot Nothing Then
                    ' By this point the statement has already run, so cancelling here only
                    ' discards the result; it does not undo a data-changing statement.
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Completed"))
                End If
                connection.Dispose()
            End Using
            ' Returns a filled table for SELECT text and Nothing otherwise or on cancellation.
            Return dataTable
        Finally
            ' Runs on success, on exception and on early return, disposing whichever adapter and
            ' command the variables hold at that moment.
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' SQL Server executor for editor SQL, matching GetOleDBSQLData: no exception wrapping, SELECT
    ''' detection by leading keyword, RecordsAffected only for non-SELECT text.
    ''' </summary>
    Public Shared Function GetSQLServerSQLData(ByVal SQLEditor As CSQLEditor, _
       ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
       ByRef RecordsAffected As Long) As System.Data.DataTable
        Dim command As New SqlCommand()
        Dim dataAdapter As New SqlDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim dataTable As New DataTable
            Dim intState As Integer = 0
            Using connection As New SqlConnection(SQLEditor.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Executing"))
                End If
                ' The empty-SQL check happens after the connection object exists but before any
                ' server round trip.
                If SQLEditor.SQL <> "" Then
                    command.CommandText = SQLEditor.SQL
                Else
                    Throw New ApplicationException(rm.GetString("NeedSQL"))
                End If
                'If the SQL string starts with a SELECT then return a data table, else just run it.
                If SQLEditor.SQL.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ").Trim.ToUpper.StartsWith("SELECT") Then
                    dataAdapter = New SqlDataAdapter(command)
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    Dim recordsFilled As Integer = dataAdapter.Fill(dataTable)
                Else
                    ' The SqlConnection is opened only for the non-query path; Fill handles its
                    ' own opening for SELECT text.
                    If connection.State = ConnectionState.Closed Then connection.Open()
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    ' A multi-statement batch reports a single combined affected count here.
                    RecordsAffected = command.ExecuteNonQuery
                    dataTable = Nothing
                End If
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Completed"))
                End If
                connection.Dispose()
            End Using
            Return dataTable
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Oracle executor for editor SQL, with the same SELECT-versus-non-query split and cancellation
    ''' behaviour as the OleDb version.
    ''' </summary>
    Public Shared Function GetOracleSQLData(ByVal SQLEditor As CSQLEditor, _
       ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
       ByRef RecordsAffected As Long) As System.Data.DataTable
        Dim command As New OracleCommand()
        Dim dataAdapter As New OracleDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim dataTable As New DataTable
            Dim intState As Integer = 0
            Using connection As New OracleConnection(SQLEditor.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Executing"))
                End If
                If SQLEditor.SQL <> "" Then
                    command.CommandText = SQLEditor.SQL
                Else
                    Throw New ApplicationException(rm.GetString("NeedSQL"))
                End If
                'If the SQL string starts with a SELECT then return a data table, else just run it.
                If SQLEditor.SQL.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ").Trim.ToUpper.StartsWith("SELECT") Then
                    dataAdapter = New OracleDataAdapter(command)
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    Dim recordsFilled As Integer = dataAdapter.Fill(dataTable)
                Else
                    ' The connection is opened only when the statement is not a SELECT, just
                    ' before ExecuteNonQuery.
                    If connection.State = ConnectionState.Closed Then connection.Open()
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    RecordsAffected = command.ExecuteNonQuery
                    dataTable = Nothing
                End If
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Completed"))
                End If
                connection.Dispose()
            End Using
            Return dataTable
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' MySQL executor for editor SQL using the MySql.Data client, following the same contract as
    ''' GetOleDBSQLData.
    ''' </summary>
    Public Shared Function GetMySQLSQLData(ByVal SQLEditor As CSQLEditor, _
     ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
     ByRef RecordsAffected As Long) As System.Data.DataTable
        Dim command As New MySqlCommand()
        Dim dataAdapter As New MySqlDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim dataTable As New DataTable
            Dim intState As Integer = 0
            Using connection As New MySqlConnection(SQLEditor.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Executing"))
                End If
                If SQLEditor.SQL <> "" Then
                    command.CommandText = SQLEditor.SQL
                Else
                    Throw New ApplicationException(rm.GetString("NeedSQL"))
                End If
                'If the SQL string starts with a SELECT then return a data table, else just run it.
                If SQLEditor.SQL.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ").Trim.ToUpper.StartsWith("SELECT") Then
                    dataAdapter = New MySqlDataAdapter(command)
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    Dim recordsFilled As Integer = dataAdapter.Fill(dataTable)
                Else
                    If connection.State = ConnectionState.Closed Then connection.Open()
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    ' The affected-row count comes from the MySQL client and is written to the
                    ' caller's ByRef Long.
                    RecordsAffected = command.ExecuteNonQuery
                    dataTable = Nothing
                End If
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Completed"))
                End If
                connection.Dispose()
            End Using
            Return dataTable
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
    ''' <summary>
    ''' ODBC executor for editor SQL, following the same contract as GetOleDBSQLData.
    ''' </summary>
    Public Shared Function GetOdbcSQLData(ByVal SQLEditor As CSQLEditor, _
   ByVal GetData As Global.System.ComponentModel.BackgroundWorker, _
   ByRef RecordsAffected As Long) As System.Data.DataTable
        Dim command As New OdbcCommand()
        Dim dataAdapter As New OdbcDataAdapter()
        Dim rm As New System.Resources.ResourceManager("TALBETOR.AppUtils", GetType(AppUtils).Assembly)
        Try
            Dim dataTable As New DataTable
            Dim intState As Integer = 0
            Using connection As New OdbcConnection(SQLEditor.DataSource.ConnectString)
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(10, rm.GetString("Opening"))
                End If
                command.CommandType = CommandType.Text
                command.Connection = connection
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then Return Nothing
                    GetData.ReportProgress(50, rm.GetString("Executing"))
                End If
                If SQLEditor.SQL <> "" Then
                    command.CommandText = SQLEditor.SQL
                Else
                    Throw New ApplicationException(rm.GetString("NeedSQL"))
                End If
                'If the SQL string starts with a SELECT then return a data table, else just run it.
                If SQLEditor.SQL.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ").Trim.ToUpper.StartsWith("SELECT") Then
                    dataAdapter = New OdbcDataAdapter(command)
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    Dim recordsFilled As Integer = dataAdapter.Fill(dataTable)
                Else
                    ' ExecuteNonQuery on an OdbcCommand requires an open connection, so it is
                    ' opened here if still closed.
                    If connection.State = ConnectionState.Closed Then connection.Open()
                    If GetData IsNot Nothing Then GetData.ReportProgress(60, Nothing)
                    RecordsAffected = command.ExecuteNonQuery
                    dataTable = Nothing
                End If
                If GetData IsNot Nothing Then
                    If GetData.CancellationPending Then command.Cancel() : Return Nothing
                    GetData.ReportProgress(100, rm.GetString("Completed"))
                End If
                connection.Dispose()
            End Using
            Return dataTable
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Function
#End Region
#Region "TreeNav"
    ''' <summary>
    ''' Builds the WHERE condition that selects one value of one column, choosing the literal form
    ''' from IsNull, emptiness, IsDate and the data source type. For null and empty values it also
    ''' sets TreeDisplayFilter on the CDataValue, the only side effect here.
    ''' </summary>
    Public Shared Function FormatWhereSQLValue(ByRef ValueData As CDataValue, _
       Optional ByVal bDateOnly As Boolean = False) As String
        ' The column name is wrapped in the table's own delimiters; for example with "[" and "]" a
        ' column Name becomes "[Name]".
        Dim strSql As String = ValueData.DataColumn.DataTable.LeftDelimiter _
            + ValueData.DataColumn.ColumnName + ValueData.DataColumn.DataTable.RightDelimiter

        ' Null is tested before emptiness, so a null value always becomes "Is Null" and never
        ' "=''".
        If ValueData.IsNull Then
            ValueData.TreeDisplayFilter = ValueData.DataColumn.ColumnName + "=Char(0)"
            Return strSql + " Is Null"
        ElseIf ValueData.ColValue = "" Then
            ' An empty but non-null value compares to the empty string literal and gets its own
            ' filter text, distinct from the null case.
            ValueData.TreeDisplayFilter = ValueData.DataColumn.ColumnName + "=Char(32)"
            Return strSql + "=''"
        ElseIf Not ValueData.DataColumn.IsDate Then
            ' Single quotes in the value are doubled before wrapping in the column's literal
            ' prefix and suffix; with "'" on both sides, O'Brien gives "[Name]= 'O''Brien'", and
            ' with empty prefix and suffix a value 5 gives "[Qty]= 5".
            Return strSql + "= " + ValueData.DataColumn.LiteralPrefix + ValueData.ColValue.Replace("'", "''") + ValueData.DataColumn.LiteralSuffix
        Else
            ' Dates need a dialect-specific form, so the source type picks the SQL; every date
            ' path parses ColValue with the current culture, and a value that does not parse
            ' throws (FormatException from DateTime.Parse, InvalidCastException from CDate).
            Select Case ValueData.DataColumn.DataTable.DataSource.DataSourceType
                Case DataSourceTypeEnum.Access, _
                     DataSourceTypeEnum.Access97_2003, _
                     DataSourceTypeEnum.Excel, _
                     DataSourceTypeEnum.Excel97_2003, _
                     DataSourceTypeEnum.Text
                    ' Date-only on file-based sources is a half-open day range: for a value on day
                    ' D it emits column >= D and column < D+1 as short date strings between the
                    ' literal prefix and suffix, so any time within D matches.
                    If bDateOnly Then
                        Return strSql + ">= " + ValueData.DataColumn.LiteralPrefix _
                            + DateTime.Parse(ValueData.ColValue).ToShortDateString + _
                            ValueData.DataColumn.LiteralSuffix + " AND " + strSql + _
                            "< " + ValueData.DataColumn.LiteralPrefix _
                            + DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + _
                            ValueData.DataColumn.LiteralSuffix
                    Else
                        ' Without date-only, the stored text is compared as is, so the match
                        ' depends on the value's text agreeing with how the source parses date
                        ' literals.
                        Return strSql + "= " + ValueData.DataColumn.LiteralPrefix _
                        + ValueData.ColValue + ValueData.DataColumn.LiteralSuffix
                    End If
                ' MySQL sources format the date with a fixed year-month-day pattern and parse it
                ' back with STR_TO_DATE, so the SQL text does not follow the current culture's
                ' date order.
                Case DataSourceTypeEnum.MySQL
                    ' DATE() drops the time part of the column, so all rows on the same calendar
                    ' day match the single date literal.
                    If bDateOnly Then
                        Return "DATE(" + strSql + ") = STR_TO_DATE(" _
                            + String.Format("'{0:yyyy-MM-dd}'", CDate(ValueData.ColValue)) + ",'%Y-%m-%d')"
                    Else
                        ' The full timestamp is compared to the second with equality, so
                        ' sub-second values in the column would not match.
                        Return strSql + " = STR_TO_DATE(" _
                            + String.Format("'{0:yyyy-MM-dd HH:mm:ss}'", CDate(ValueData.ColValue)) + ",'%Y-%m-%d %H:%i:%s')"
                    End If
                ' Oracle uses TRUNC against a TO_DATE day for date-only; the Return inside the If
                ' means the line after it runs only when bDateOnly is False.
                Case DataSourceTypeEnum.Oracle
                    If bDateOnly Then
                        Return "TRUNC(" + strSql + ") = TO_DATE(" _
                            + String.Format("'{0:yyyy-MM-dd}'", CDate(ValueData.ColValue)) + ",'YYYY-MM-DD')"
                    End If
                    ' Without date-only, Oracle matches every row at or after the given second,
                    ' not only rows equal to it.
                    Return strSql + " >= TO_DATE(" + String.Format("'{0:yyyy-MM-dd HH:mm:ss}','YYYY-MM-DD HH24:MI:SS'", CDate(ValueData.ColValue)) + ")"
                ' SQL Server uses BETWEEN on string dates, which is inclusive at both ends, so a
                ' row stamped exactly at the upper bound also matches.
                Case DataSourceTypeEnum.SQLServer
                    If bDateOnly Then
                        ' Upper bound: the value is parsed, shifted one day, turned back into a
                        ' string and parsed again before ToShortDateString, so each step follows
                        ' the current culture.
                        Return strSql + " BETWEEN '" + _
                        DateTime.Parse(ValueData.ColValue).ToShortDateString + "' AND '" + _
                           DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + "'"
                    Else
                        ' Timestamp match spans one second: from the parsed value to that value
                        ' plus one second, both rendered with CStr in the current culture.
                        Return strSql + " BETWEEN '" + _
                        CStr(DateTime.Parse(ValueData.ColValue)) + "' AND '" + _
                        CStr(DateTime.Parse(CDate(ValueData.ColValue).AddSeconds(1).ToString())) + "'"
                    End If
                ' For raw connect strings the back end is known only from DatabaseType, so the
                ' same date forms are chosen by that value instead.
                Case DataSourceTypeEnum.ConnectString
                    ' MSJet follows the file-based form, MySQL, Oracle and SQLServer repeat their
                    ' own branches above, and any other type falls back to direct equality.
                    Select Case ValueData.DataColumn.DataTable.DataSource.DatabaseType
                        Case DatabaseTypeEnum.MSJet
                            If bDateOnly Then
                                Return strSql + ">= " + ValueData.DataColumn.LiteralPrefix _
                                    + DateTime.Parse(ValueData.ColValue).ToShortDateString + ValueData.DataColumn.LiteralSuffix _
                                    + " AND " + strSql + "< " + ValueData.DataColumn.LiteralPrefix _
                                    + DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + ValueData.DataColumn.LiteralSuffix
                            Else
                                Return strSql + "= " + ValueData.DataColumn.LiteralPrefix + ValueData.ColValue + ValueData.DataColumn.LiteralSuffix
                            End If
                        Case DatabaseTypeEnum.MySQL
                            If bDateOnly Then
                                Return "DATE(" + strSql + ") = STR_TO_DATE(" _
                                    + String.Format("'{0:yyyy-MM-dd}'", CDate(ValueData.ColValue)) + ",'%Y-%m-%d')"
                            Else
                                Return strSql + " = STR_TO_DATE(" _
                                    + String.Format("'{0:yyyy-MM-dd HH:mm:ss}'", CDate(ValueData.ColValue)) + ",'%Y-%m-%d %H:%i:%s')"
                            End If
                        Case DatabaseTypeEnum.Oracle
                            If bDateOnly Then
                                Return "TRUNC(" + strSql + ") = TO_DATE(" _
                                    + String.Format("'{0:yyyy-MM-dd}'", CDate(ValueData.ColValue)) + ",'YYYY-MM-DD')"
                            End If
                            Return strSql + " >= TO_DATE(" + String.Format("'{0:yyyy-MM-dd HH:mm:ss}','YYYY-MM-DD HH24:MI:SS'", CDate(ValueData.ColValue)) + ")"
                        Case DatabaseTypeEnum.SQLServer
                            If bDateOnly Then
                                Return strSql + " BETWEEN '" + _
                                DateTime.Parse(ValueData.ColValue).ToShortDateString + "' AND '" + _
                                   DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + "'"
                            Else
                                Return strSql + " BETWEEN '" + _
                                CStr(DateTime.Parse(ValueData.ColValue)) + "' AND '" + _
                                CStr(DateTime.Parse(CDate(ValueData.ColValue).AddSeconds(1).ToString())) + "'"
                            End If
                        Case Else
                            ' Unknown back end: plain equality on the unmodified value between the
                            ' column's literal prefix and suffix.
                            Return strSql + "= " + ValueData.DataColumn.LiteralPrefix + ValueData.ColValue + ValueData.DataColumn.LiteralSuffix
                    End Select
                Case Else
                    ' Any other source type compares a date column by direct equality with the
                    ' column's literal prefix and suffix.
                    Return strSql + "= " + ValueData.DataColumn.LiteralPrefix + ValueData.ColValue + ValueData.DataColumn.LiteralSuffix
            End Select
        End If
    End Function
    ''' <summary>
    ''' ODBC counterpart of FormatWhereSQLValue: after the same null and empty handling, the literal
    ''' form is chosen from the column's numeric DataType code rather than from IsDate and literal
    ''' prefix and suffix.
    ''' </summary>
    Public Shared Function FormatOdbcWhereSQLValue(ByRef ValueData As CDataValue, _
       Optional ByVal bDateOnly As Boolean = False) As String
        ' Delimiters come from the table, exactly as in FormatWhereSQLValue.
        Dim strSql As String = ValueData.DataColumn.DataTable.LeftDelimiter _
            + ValueData.DataColumn.ColumnName + ValueData.DataColumn.DataTable.RightDelimiter
        ' Null and empty values produce the same SQL and TreeDisplayFilter text as in
        ' FormatWhereSQLValue.
        If ValueData.IsNull Then
            ValueData.TreeDisplayFilter = ValueData.DataColumn.ColumnName + "=Char(0)"
            Return strSql + " Is Null"
        ElseIf ValueData.ColValue = "" Then
            ValueData.TreeDisplayFilter = ValueData.DataColumn.ColumnName + "=Char(32)"
            Return strSql + "=''"
        End If
        ' DataType is compared with integer codes; a code not listed falls to the quoted-string
        ' form at the end.
        Select Case ValueData.DataColumn.DataType
            ' Values of these codes are inserted unquoted and unescaped, so ColValue must already
            ' be a valid literal for the back end.
            Case 2, 4, 5, 7, 8
                Return strSql + "= " + ValueData.ColValue
            ' Values of these codes are wrapped in single quotes with embedded quotes doubled; for
            ' example It's becomes 'It''s'.
            Case -11, -10, -9, -8
                Return strSql + "=" + "'" + ValueData.ColValue.Replace("'", "''") + "'"
            ' Bit values go in unquoted, as stored in ColValue.
            Case -7 ' bit
                Return strSql + "= " + ValueData.ColValue

            ' Date columns pick a dialect from the source type, like FormatWhereSQLValue, but with
            ' the # delimiters written in directly for file-based sources.
            Case 93 ' Date
                Select Case ValueData.DataColumn.DataTable.DataSource.DataSourceType
                    Case DataSourceTypeEnum.Access, _
                         DataSourceTypeEnum.Access97_2003, _
                         DataSourceTypeEnum.Excel, _
                         DataSourceTypeEnum.Excel97_2003, _
                         DataSourceTypeEnum.Text
                        ' Date-only gives a half-open one-day range between #-delimited short
                        ' dates, both rendered in the current culture's short date pattern.
                        If bDateOnly Then
                            '!!! Based on International standards, not US
                            Return strSql + ">= #" + DateTime.Parse(ValueData.ColValue).ToShortDateString + "# AND " + strSql + _
                                "< #" + DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + "#"
                        Else
                            ' Exact match places the stored text between # delimiters without
                            ' reformatting it.
                            Return strSql + "= #" + ValueData.ColValue + "#"
                        End If
                    ' Same Oracle forms as FormatWhereSQLValue: TRUNC equality for date-only,
                    ' otherwise at-or-after the given second.
                    Case DataSourceTypeEnum.Oracle
                        If bDateOnly Then
                            Return "TRUNC(" + strSql + ") = TO_DATE(" _
                                + String.Format("'{0:yyyy-MM-dd}'", CDate(ValueData.ColValue)) + ",'YYYY-MM-DD')"
                        End If
                        Return strSql + " >= TO_DATE(" + String.Format("'{0:yyyy-MM-dd HH:mm:ss}','YYYY-MM-DD HH24:MI:SS'", CDate(ValueData.ColValue)) + ")"

                    ' Same inclusive BETWEEN ranges as FormatWhereSQLValue, one day for date-only
                    ' and one second otherwise.
                    Case DataSourceTypeEnum.SQLServer
                        If bDateOnly Then
                            Return strSql + " BETWEEN '" + _
                                DateTime.Parse(ValueData.ColValue).ToShortDateString + "' AND '" + _
                                   DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + "'"
                        End If

                        Return strSql + " BETWEEN '" + _
                                CStr(DateTime.Parse(ValueData.ColValue)) + "' AND '" + _
                                CStr(DateTime.Parse(CDate(ValueData.ColValue).AddSeconds(1).ToString())) + "'"
                    ' Raw connect strings choose by DatabaseType; there is no MySQL case here, so
                    ' a MySQL back end falls to the quoted-string form.
                    Case DataSourceTypeEnum.ConnectString
                        Select Case ValueData.DataColumn.DataTable.DataSource.DatabaseType
                            Case DatabaseTypeEnum.MSJet
                                If bDateOnly Then
                                    '!!! Based on International standards, not US
                                    Return strSql + ">= #" + DateTime.Parse(ValueData.ColValue).ToShortDateString + "# AND " + strSql + _
                                        "< #" + DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + "#"
                                Else
                                    Return strSql + "= #" + ValueData.ColValue + "#"
                                End If

                            Case DatabaseTypeEnum.Oracle
                                If bDateOnly Then
                                    Return "TRUNC(" + strSql + ") = TO_DATE(" _
                                        + String.Format("'{0:yyyy-MM-dd}'", CDate(ValueData.ColValue)) + ",'YYYY-MM-DD')"
                                End If
                                Return strSql + " >= TO_DATE(" + String.Format("'{0:yyyy-MM-dd HH:mm:ss}','YYYY-MM-DD HH24:MI:SS'", CDate(ValueData.ColValue)) + ")"

                            Case DatabaseTypeEnum.SQLServer
                                If bDateOnly Then
                                    Return strSql + " BETWEEN '" + _
                                    DateTime.Parse(ValueData.ColValue).ToShortDateString + "' AND '" + _
                                       DateTime.Parse(CDate(ValueData.ColValue).AddDays(1).ToString()).ToShortDateString + "'"
                                End If
                                Return strSql + " BETWEEN '" + _
                                    CStr(DateTime.Parse(ValueData.ColValue)) + "' AND '" + _
                                    CStr(DateTime.Parse(CDate(ValueData.ColValue).AddSeconds(1).ToString())) + "'"
                            ' Quoted string comparison with doubled quotes for any other back end.
                            Case Else
                                Return strSql + "=" + "'" + ValueData.ColValue.Replace("'", "''") + "'"
                        End Select

                    ' Source types not listed above, MySQL among them, compare the date as a
                    ' quoted string.
                    Case Else
                        Return strSql + "=" + "'" + ValueData.ColValue.Replace("'", "''") + "'"
                End Select
            ' Unrecognised DataType codes are treated as text.
            Case Else
                Return strSql + "=" + "'" + ValueData.ColValue.Replace("'", "''") + "'"
        End Select
    End Function
    ''' <summary>
    ''' Fills a CDataColumn with its distinct-value count, total row count and per-value counts,
    ''' dispatching on ConnectionType to the provider-specific reader with OleDb as the fallback;
    ''' bDateOnly groups date columns by day.
    ''' </summary>
    Public Shared Sub GetTreeNavValueData(ByVal DataTable As CDataTable, _
                       ByVal ColData As CDataColumn, _
                       ByVal Callback As ActionStatus, _
                       Optional ByVal bDateOnly As Boolean = False)
        Select Case DataTable.DataSource.ConnectionType
            Case ConnectionTypeEnum.MySQL
                GetMySQLTreeNavValueData(DataTable, ColData, Callback, bDateOnly)
            Case ConnectionTypeEnum.OLE
                GetOledbTreeNavValueData(DataTable, ColData, Callback, bDateOnly)
            Case ConnectionTypeEnum.ODBC
                GetOdbcTreeNavValueData(DataTable, ColData, Callback, bDateOnly)
            Case ConnectionTypeEnum.Oracle
                GetOracleTreeNavValueData(DataTable, ColData, Callback, bDateOnly)
            Case ConnectionTypeEnum.SQLServer
                GetSQLServerTreeNavValueData(DataTable, ColData, Callback, bDateOnly)
            Case Else
                GetOledbTreeNavValueData(DataTable, ColData, Callback, bDateOnly)
        End Select
    End Sub
    ''' <summary>
    ''' OleDb reader for tree navigation. Runs three queries on one open connection, the distinct
    ''' count, the total count and a GROUP BY of value and count, writing DistinctCount, TotalCount
    ''' and ColValues on ColData.
    ''' </summary>
    Public Shared Sub GetOledbTreeNavValueData(ByVal DataTable As CDataTable, _
                            ByVal ColData As CDataColumn, _
                            ByVal Callback As ActionStatus, _
                            Optional ByVal bDateOnly As Boolean = False)
        ' Created before the Try so the Finally can always dispose them, even after an early
        ' return requested by the callback.
        Dim command As New OleDbCommand()
        Dim dataAdapter As New OleDbDataAdapter()
        Dim columnExpr As String = ""
        Try
            Dim CallBackData As Integer = 0
            Using connection As New OleDbConnection(DataTable.DataSource.ConnectString)
                ' Opened explicitly because ExecuteScalar, used below, needs an open connection;
                ' the later Fill reuses it and leaves it open.
                connection.Open()
                ' In a single-line If everything after Then is conditional, so the nested callback
                ' call runs only when Callback exists; a True answer returns before anything is
                ' written to ColData.
                If Callback IsNot Nothing Then CallBackData = 10 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                command.CommandType = CommandType.Text
                command.Connection = connection
                If Callback IsNot Nothing Then CallBackData = 35 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return

                ' Or here is the non-short-circuit Boolean Or, so the plain column is used unless
                ' the column is a date and bDateOnly is set; only that combination gets a
                ' day-truncating expression.
                If Not ColData.IsDate Or Not bDateOnly Then
                    columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                Else
                    Select Case ColData.DataTable.DataSource.DataSourceType
                        Case DataSourceTypeEnum.Access, _
                             DataSourceTypeEnum.Access97_2003, _
                             DataSourceTypeEnum.Excel, _
                             DataSourceTypeEnum.Excel97_2003, _
                             DataSourceTypeEnum.Text
                            ' For file-based sources DateValue receives the current culture's
                            ' short date pattern as a quoted second argument; the pattern is read
                            ' at call time, so the SQL text varies with the running culture.
                            columnExpr = "DateValue(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + " , """ _
                                     + CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern + """)"

                        Case DataSourceTypeEnum.Oracle
                            ' Oracle's Trunc drops the time part, so values on the same day group
                            ' together.
                            columnExpr = "Trunc(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"

                        Case DataSourceTypeEnum.SQLServer
                            ' SQL Server wraps the column in Convert with style 110; the same
                            ' expression is reused in the SELECT, COUNT and GROUP BY below, so all
                            ' three group identically.
                            columnExpr = "Convert(datetime," + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ",110)"

                        Case DataSourceTypeEnum.ConnectString
                            Select Case ColData.DataTable.DataSource.DatabaseType
                                Case DatabaseTypeEnum.MSJet
                                    columnExpr = "DateValue(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + " , """ _
                                             + CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern + """)"
                                Case DatabaseTypeEnum.Oracle
                                    columnExpr = "Trunc(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                                Case DatabaseTypeEnum.SQLServer
                                    columnExpr = "Convert(datetime," + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ",110)"
                                Case Else
                                    columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                            End Select
                        Case Else
                            columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                    End Select
                End If
                ' The distinct count is phrased per source type: file-based sources and MSJet
                ' count the rows of a SELECT DISTINCT derived table, all others use COUNT(DISTINCT
                ' ...).
                Select Case DataTable.DataSource.DataSourceType
                    Case DataSourceTypeEnum.Access, _
                         DataSourceTypeEnum.Access97_2003, _
                         DataSourceTypeEnum.Excel, _
                         DataSourceTypeEnum.Excel97_2003, _
                         DataSourceTypeEnum.Text
                        ' ValueQuery is used as the FROM source for all three queries, so it may
                        ' be a table name or anything else that source accepts after FROM.
                        command.CommandText = "Select count(*) from (Select distinct " + columnExpr + " FROM " + _
                            ColData.ValueQuery + ")"

                    Case DataSourceTypeEnum.ConnectString
                        Select Case ColData.DataTable.DataSource.DatabaseType
                            Case DatabaseTypeEnum.MSJet
                                command.CommandText = "Select count(*) from (Select distinct " + columnExpr + " FROM " + _
                                    ColData.ValueQuery + ")"
                            Case Else
                                ' COUNT(DISTINCT) skips nulls, so a column holding A, A and NULL
                                ' gives a DistinctCount of 1.
                                command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                        End Select
                    Case Else
                        command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                End Select

                ' Convert.ToInt32 accepts whatever numeric type the provider returns for a count.
                ColData.DistinctCount = Convert.ToInt32(command.ExecuteScalar())

                ' COUNT(*) counts every row including nulls; for A, A and NULL TotalCount is 3
                ' while DistinctCount above is 1.
                command.CommandText = "SELECT count(*) from " + ColData.ValueQuery
                ColData.TotalCount = Convert.ToInt32(command.ExecuteScalar())

                ' Selects the grouping expression and count(expression) for each group; count of a
                ' column skips nulls, so for A, A and NULL the rows are (A, 2) and (NULL, 0).
                command.CommandText = "SELECT " + columnExpr + ", count(" + columnExpr _
                    + ") from " + ColData.ValueQuery + " group by " + columnExpr

                dataAdapter = New OleDbDataAdapter(command)
                ' Fill adds the grouped rows to ColData.ColValues; rows already present are kept
                ' unless a primary key lets Fill update matching rows, so the caller must provide
                ' a clear table for a fresh result.
                dataAdapter.Fill(ColData.ColValues)
                ' The 100 percent report comes after all three ColData values are set, so a True
                ' answer here no longer loses data.
                If Callback IsNot Nothing Then CallBackData = 100 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                connection.Dispose()
            End Using
            Return
        Catch ex As Exception
            ' Errors are rethrown as ApplicationException with a fixed method-name prefix and the
            ' original as InnerException.
            Throw New ApplicationException("GetOleDBTreeNavValueData:" + ex.Message, ex)
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' ODBC reader for tree navigation, following the same three-query pattern as the OleDb version
    ''' but with ODBC-specific date truncation.
    ''' </summary>
    Public Shared Sub GetOdbcTreeNavValueData(ByVal DataTable As CDataTable, _
                            ByVal ColData As CDataColumn, _
                            ByVal Callback As ActionStatus, _
                            Optional ByVal bDateOnly As Boolean = False)
        Dim command As New OdbcCommand()
        Dim dataAdapter As New OdbcDataAdapter()
        Dim columnExpr As String = ""
        Try
            Dim CallBackData As Integer = 0
            Using connection As New OdbcConnection(DataTable.DataSource.ConnectString)
                ' Opened up front for the two ExecuteScalar calls; Fill reuses the open
                ' connection.
                connection.Open()
                If Callback IsNot Nothing Then CallBackData = 10 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                command.CommandType = CommandType.Text
                command.Connection = connection
                If Callback IsNot Nothing Then CallBackData = 35 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return

                If Not ColData.IsDate Or Not bDateOnly Then
                    columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                Else
                    Select Case ColData.DataTable.DataSource.DataSourceType
                        Case DataSourceTypeEnum.Access, _
                             DataSourceTypeEnum.Access97_2003, _
                             DataSourceTypeEnum.Excel, _
                             DataSourceTypeEnum.Excel97_2003, _
                             DataSourceTypeEnum.Text
                            ' File-based sources group by the raw column here, so date-only
                            ' grouping has no effect for them through ODBC.
                            columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                        Case DataSourceTypeEnum.MySQL
                            ' MySQL back ends group by DATE() of the column, matching the DATE()
                            ' form FormatWhereSQLValue writes for MySQL date-only filters.
                            columnExpr = "DATE(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                        Case DataSourceTypeEnum.Oracle
                            columnExpr = "Trunc(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                        Case DataSourceTypeEnum.SQLServer
                            columnExpr = "Convert(datetime," + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ",110)"
                        Case DataSourceTypeEnum.ConnectString
                            Select Case ColData.DataTable.DataSource.DatabaseType
                                Case DatabaseTypeEnum.MSJet
                                    columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                                Case DatabaseTypeEnum.MySQL
                                    columnExpr = "DATE(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                                Case DatabaseTypeEnum.Oracle
                                    columnExpr = "Trunc(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                                Case DatabaseTypeEnum.SQLServer
                                    columnExpr = "Convert(datetime," + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ",110)"
                                Case Else
                                    columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                            End Select
                        Case Else
                            columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                    End Select
                End If
                ' Distinct counting uses the same per-source choice as the OleDb reader: a
                ' derived-table count for file-based and MSJet sources, COUNT(DISTINCT) otherwise.
                Select Case DataTable.DataSource.DataSourceType
                    Case DataSourceTypeEnum.Access, _
                         DataSourceTypeEnum.Access97_2003, _
                         DataSourceTypeEnum.Excel, _
                         DataSourceTypeEnum.Excel97_2003, _
                         DataSourceTypeEnum.Text
                        command.CommandText = "Select count(*) from (Select distinct " + columnExpr + " FROM " + _
                            ColData.ValueQuery + ")"
                    Case DataSourceTypeEnum.ConnectString
                        Select Case ColData.DataTable.DataSource.DatabaseType
                            Case DatabaseTypeEnum.MSJet
                                command.CommandText = "Select count(*) from (Select distinct " + columnExpr + " FROM " + _
                                    ColData.ValueQuery + ")"
                            Case Else
                                command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                        End Select
                    Case Else
                        command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                End Select

                ColData.DistinctCount = Convert.ToInt32(command.ExecuteScalar())

                command.CommandText = "SELECT count(*) from " + ColData.ValueQuery
                ColData.TotalCount = Convert.ToInt32(command.ExecuteScalar())

                command.CommandText = "SELECT " + columnExpr + ", count(" + columnExpr _
                    + ") from " + ColData.ValueQuery + " group by " + columnExpr

                dataAdapter = New OdbcDataAdapter(command)
                ' The filled row count equals the number of groups added but is not used further.
                Dim recordsAffected As Integer = dataAdapter.Fill(ColData.ColValues)
                If Callback IsNot Nothing Then CallBackData = 100 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                connection.Dispose()
            End Using
            Return
        Catch ex As Exception
            Throw New ApplicationException("GetOleDBTreeNavValueData:" + ex.Message, ex)
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' SQL Server reader for tree navigation; the date expression depends only on IsDate and
    ''' bDateOnly, not on source type, and COUNT(DISTINCT) is always used.
    ''' </summary>
    Public Shared Sub GetSQLServerTreeNavValueData(ByVal DataTable As CDataTable, _
                        ByVal ColData As CDataColumn, _
                        ByVal Callback As ActionStatus, _
                        Optional ByVal bDateOnly As Boolean = False)
        Dim command As New SqlCommand()
        Dim dataAdapter As New SqlDataAdapter()
        Dim columnExpr As String = ""
        Try
            ' Inner Try wraps failures; the outer Try's Finally disposes the adapter and command
            ' whether the method returns, is stopped by the callback or throws.
            Try
                Dim CallBackData As Integer = 0
                Using connection As New SqlConnection(DataTable.DataSource.ConnectString)
                    connection.Open()
                    If Callback IsNot Nothing Then CallBackData = 10 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    command.CommandType = CommandType.Text
                    command.Connection = connection
                    If Callback IsNot Nothing Then CallBackData = 35 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    ' And here is non-short-circuit but both operands are simple properties, so
                    ' only a date column with bDateOnly set gets the Convert expression.
                    If ColData.IsDate And bDateOnly Then
                        columnExpr = "Convert(datetime," + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ",110)"
                    Else
                        columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                    End If
                    ' The three queries run in sequence on the same open connection: distinct
                    ' count, total count, then the grouped values.
                    command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                    ColData.DistinctCount = Convert.ToInt32(command.ExecuteScalar())

                    command.CommandText = "SELECT count(*) from " + ColData.ValueQuery
                    ColData.TotalCount = Convert.ToInt32(command.ExecuteScalar())

                    command.CommandText = "SELECT " + columnExpr + ", count(" + columnExpr _
                        + ") from " + ColData.ValueQuery + " group by " + columnExpr

                    dataAdapter = New SqlDataAdapter(command)
                    Dim recordsAffected As Integer = dataAdapter.Fill(ColData.ColValues)
                    If Callback IsNot Nothing Then CallBackData = 100 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    connection.Dispose()
                End Using
                Return
            Catch ex As Exception
                ' The wrapped message carries a fixed prefix, with the original exception kept as
                ' InnerException.
                Throw New ApplicationException("GetOleDBTreeNavValueData:" + ex.Message, ex)
            End Try
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Oracle reader for tree navigation, structured like the SQL Server version but grouping dates
    ''' by Trunc.
    ''' </summary>
    Public Shared Sub GetOracleTreeNavValueData(ByVal DataTable As CDataTable, _
                        ByVal ColData As CDataColumn, _
                        ByVal Callback As ActionStatus, _
                        Optional ByVal bDateOnly As Boolean = False)
        Dim command As New OracleCommand()
        Dim dataAdapter As New OracleDataAdapter()
        Dim columnExpr As String = ""
        Try
            Try
                Dim CallBackData As Integer = 0
                Using connection As New OracleConnection(DataTable.DataSource.ConnectString)
                    connection.Open()
                    If Callback IsNot Nothing Then CallBackData = 10 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    command.CommandType = CommandType.Text
                    command.Connection = connection
                    If Callback IsNot Nothing Then CallBackData = 35 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    ' Trunc removes the time part so each day forms one group; otherwise the raw
                    ' column is grouped.
                    If ColData.IsDate And bDateOnly Then
                        columnExpr = "Trunc(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                    Else
                        columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                    End If
                    command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                    ColData.DistinctCount = Convert.ToInt32(command.ExecuteScalar())

                    command.CommandText = "SELECT count(*) from " + ColData.ValueQuery
                    ColData.TotalCount = Convert.ToInt32(command.ExecuteScalar())

                    command.CommandText = "SELECT " + columnExpr + ", count(" + columnExpr _
                        + ") from " + ColData.ValueQuery + " group by " + columnExpr

                    dataAdapter = New OracleDataAdapter(command)
                    Dim recordsAffected As Integer = dataAdapter.Fill(ColData.ColValues)
                    If Callback IsNot Nothing Then CallBackData = 100 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    connection.Dispose()
                End Using
                Return
            Catch ex As Exception
                Throw New ApplicationException("GetOracleTableData: " + ex.Message, ex)
            End Try
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' MySQL reader for tree navigation, structured like the SQL Server version but grouping dates
    ''' with DATE().
    ''' </summary>
    Public Shared Sub GetMySQLTreeNavValueData(ByVal DataTable As CDataTable, _
                           ByVal ColData As CDataColumn, _
                           ByVal Callback As ActionStatus, _
                           Optional ByVal bDateOnly As Boolean = False)
        Dim command As New MySqlCommand()
        Dim dataAdapter As New MySqlDataAdapter()
        Dim columnExpr As String = ""
        Try
            Try
                Dim CallBackData As Integer = 0
                Using connection As New MySqlConnection(DataTable.DataSource.ConnectString)
                    connection.Open()
                    If Callback IsNot Nothing Then CallBackData = 10 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    command.CommandType = CommandType.Text
                    command.Connection = connection
                    If Callback IsNot Nothing Then CallBackData = 35 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    ' DATE() is used only when the column is a date and bDateOnly is set,
                    ' otherwise the raw delimited column.
                    If ColData.IsDate And bDateOnly Then
                        columnExpr = "DATE(" + DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter + ")"
                    Else
                        columnExpr = DataTable.LeftDelimiter + ColData.ColumnName + DataTable.RightDelimiter
                    End If
                    command.CommandText = "Select count(distinct " + columnExpr + ") from " + ColData.ValueQuery
                    ColData.DistinctCount = Convert.ToInt32(command.ExecuteScalar())

                    command.CommandText = "SELECT count(*) from " + ColData.ValueQuery
                    ColData.TotalCount = Convert.ToInt32(command.ExecuteScalar())

                    command.CommandText = "SELECT " + columnExpr + ", count(" + columnExpr _
                        + ") from " + ColData.ValueQuery + " group by " + columnExpr

                    dataAdapter = New MySqlDataAdapter(command)
                    Dim recordsAffected As Integer = dataAdapter.Fill(ColData.ColValues)
                    If Callback IsNot Nothing Then CallBackData = 100 : If Callback(CallBackData, "Opening table:" + DataTable.DisplayName) Then Return
                    connection.Dispose()
                End Using
                Return
            Catch ex As Exception
                Throw New ApplicationException("GetOracleTableData: " + ex.Message, ex)
            End Try
        Finally
            If dataAdapter IsNot Nothing Then dataAdapter.Dispose() : dataAdapter = Nothing
            If command IsNot Nothing Then command.Dispose() : command = Nothing
        End Try
    End Sub
#End Region
#Region "Provider"
    ''' <summary>
    ''' Guesses the back end of an OleDb connection string by substring tests; the first match in
    ''' the order below wins, and Unknown is returned when none match.
    ''' </summary>
    Public Shared Function GetOledbConnectionStringProvider(ByVal ConnectionString As String) As DatabaseTypeEnum
        ' Uppercasing and removing every space makes the tests insensitive to case and spacing:
        ' "Provider = SQLOLEDB; Data Source=srv" becomes "PROVIDER=SQLOLEDB;DATASOURCE=SRV" and
        ' maps to SQLServer. A Nothing argument throws NullReferenceException here.
        Dim CString As String = ConnectionString.ToUpper.Replace(" ", "")
        If CString.Contains("MICROSOFT.JET.OLEDB") Then Return DatabaseTypeEnum.MSJet
        If CString.Contains("PROVIDER=JET.OLEDB.4.0") Then Return DatabaseTypeEnum.MSJet
        If CString.Contains("PROVIDER=MSDAORA") Then Return DatabaseTypeEnum.Oracle
        If CString.Contains("PROVIDER=ORAOLEDB") Then Return DatabaseTypeEnum.Oracle
        If CString.Contains("PROVIDER=SQLNCLI") Then Return DatabaseTypeEnum.SQLServer
        If CString.Contains("PROVIDER=SQLOLEDB") Then Return DatabaseTypeEnum.SQLServer
        If CString.Contains("PROVIDER=MYSQLPROV") Then Return DatabaseTypeEnum.MySQL
        ' Strings naming none of the listed providers map to Unknown.
        Return DatabaseTypeEnum.Unknown
    End Function
    ''' <summary>
    ''' Guesses the back end of an ODBC connection string from the driver name; tests run in order
    ''' and the first match wins.
    ''' </summary>
    Public Shared Function GetOdbcConnectionStringProvider(ByVal ConnectionString As String) As DatabaseTypeEnum
        ' Only case is normalised; spaces are kept because the driver names tested below contain
        ' them, so "Driver={MySQL ODBC ...}" matches while extra spaces inside the braces would
        ' not.
        Dim CString As String = ConnectionString.ToUpper
        If CString.Contains("DRIVER={MICROSOFT ACCESS") Then Return DatabaseTypeEnum.MSJet
        If CString.Contains("DRIVER={MICROSOFT.JET.OLEDB") Then Return DatabaseTypeEnum.MSJet
        If CString.Contains("DRIVER={MICROSOFT ODBC FOR ORACLE}") Then Return DatabaseTypeEnum.Oracle
        If CString.Contains("DRIVER={ORACLE IN") Then Return DatabaseTypeEnum.Oracle
        If CString.Contains("DRIVER={SQLNCLI") Then Return DatabaseTypeEnum.SQLServer
        If CString.Contains("DRIVER={MYSQL ODBC") Then Return DatabaseTypeEnum.MySQL
        If CString.Contains("DRIVER={MICROSOFT EXCEL") Then Return DatabaseTypeEnum.MSJet
        ' Any other driver maps to Unknown.
        Return DatabaseTypeEnum.Unknown
    End Function
    ''' <summary>
    ''' Decides whether a schema object should be hidden from listings: True for the listed Access
    ''' system tables, for Excel TABLE names that start with an apostrophe or contain "$", and for
    ''' Oracle TABLE or SYNONYM names starting with "dr$"; every other combination returns False.
    ''' </summary>
    Public Shared Function ExcludeDataObject(ByVal DataSourceType As DataSourceTypeEnum, ByVal ObjectType As String, ByVal Value As String) As Boolean
        Select Case DataSourceType
            Case DataSourceTypeEnum.Access
                ' Value is uppercased, so the Access names match in any case.
                Select Case Value.ToUpper
                    Case "MSYSOBJECTS", "MSYSACES", "MSYSQUERIES", "MSYSRELATIONSHIPS", "MSYSACCESSOBJECTS"
                        Return True
                End Select
            Case DataSourceTypeEnum.Access97_2003
                Select Case Value.ToUpper
                    Case "MSYSOBJECTS", "MSYSACES", "MSYSQUERIES", "MSYSRELATIONSHIPS", "MSYSACCESSOBJECTS"
                        Return True
                End Select
            Case DataSourceTypeEnum.ConnectString
            Case DataSourceTypeEnum.Excel
                ' ObjectType is compared case-sensitively, so only the exact string "TABLE"
                ' triggers the Excel rules.
                Select Case ObjectType
                    Case "TABLE"
                        If Value.StartsWith("'") Then Return True
                        If Value.Contains("$") Then Return True
                End Select
            Case DataSourceTypeEnum.Excel97_2003
            Case DataSourceTypeEnum.Freehand
            Case DataSourceTypeEnum.Oracle
                Select Case ObjectType
                    ' The "dr$" prefix test is case-sensitive, unlike the Access name test.
                    Case "TABLE", "SYNONYM"
                        If Value.StartsWith("dr$") Then Return True
                End Select
            Case DataSourceTypeEnum.SQLServer
        End Select
        ' Source types with empty cases, and names that match no rule, fall through to False.
        Return False
    End Function
#End Region
#Region "DataSourceInformation"
    ''' <summary>
    ''' Opens the data source once to copy its product name and version onto the CDataSource and to
    ''' learn how the provider quotes identifiers, setting DelimiterStyle and the left and right
    ''' delimiters from that.
    ''' </summary>
    Public Shared Sub GetDataSourceInformation(ByVal DataSource As CDataSource)
        Dim connection As DbConnection
        Dim dsSchemaCollections As New DataSet()
        Dim dbProviderFactory As DbProviderFactory
        Dim ProductInformationTable As DataTable
        ' Provider factory selection matching the schema methods, with OleDb as the fallback.
        Select Case DataSource.ConnectionType
            Case ConnectionTypeEnum.MySQL
                Dim mySqlFactoryTable As New DataTable
                With mySqlFactoryTable
                    .Columns.Add("InvariantName")
                    With .Columns.Add("Description")
                    End With
                    With .Columns.Add("Name")
                    End With
                    .Columns.Add("AssemblyQualifiedName")
                    .Rows.Add("MySql.Data.MySqlClient", "MySql.Data.MySqlClient.MySqlClientFactory", "MySql Data Provider", "MySql.Data.MySqlClient.MySqlClientFactory, MySql.Data, Version=26.10.0.0, Culture=neutral, PublicKeyToken=c5687fc88969c44d")
                End With
                dbProviderFactory = DbProviderFactories.GetFactory(mySqlFactoryTable.Rows(0))
            Case ConnectionTypeEnum.OLE
                dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
            Case ConnectionTypeEnum.ODBC
                dbProviderFactory = DbProviderFactories.GetFactory("System.Data.Odbc")
            Case ConnectionTypeEnum.Oracle
                dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OracleClient")
            Case ConnectionTypeEnum.SQLServer
                dbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
            Case Else
                dbProviderFactory = DbProviderFactories.GetFactory("System.Data.OleDb")
        End Select
        ' The connection is created and configured before the Try, so a failure here propagates
        ' without the Finally; after that, the Finally always closes and disposes it.
        connection = dbProviderFactory.CreateConnection()
        connection.ConnectionString = DataSource.ConnectString
        ' There is no Catch: open, schema and quoting failures reach the caller unwrapped, after
        ' the Finally has run.
        Try
            connection.Open()
            ' DataSourceInformation is a single-row collection, so only Rows(0) is read.
            ProductInformationTable = connection.GetSchema("DataSourceInformation")
            If ProductInformationTable IsNot Nothing Then

                ' With no rows, ProductName and ProductVersion keep their previous values.
                If ProductInformationTable.Rows.Count > 0 Then
                    Dim productInfoRow As DataRow = ProductInformationTable.Rows(0)
                    Dim sqlCommandBuilder1 As New SqlCommandBuilder
                    ' Empty values do not overwrite what the CDataSource already holds.
                    If productInfoRow("DataSourceProductName").ToString <> "" Then DataSource.ProductName = productInfoRow("DataSourceProductName").ToString
                    If productInfoRow("DataSourceProductVersion").ToString <> "" Then DataSource.ProductVersion = productInfoRow("DataSourceProductVersion").ToString
                    productInfoRow = Nothing
                End If
            End If
            ' The command, adapter and builder are chained so that QuoteIdentifier is called on a
            ' builder whose adapter's SelectCommand uses the open connection.
            Dim quotedIdentifier As String
            ' Initialize variables.
            Dim providerCommand As DbCommand
            Dim providerAdapter As DbDataAdapter
            Dim providerCommandBuilder As DbCommandBuilder
            quotedIdentifier = ""
            ' Create the DbCommand and DbAdapter object.
            providerCommand = connection.CreateCommand()
            providerAdapter = dbProviderFactory.CreateDataAdapter()
            providerCommandBuilder = dbProviderFactory.CreateCommandBuilder()
            ' Set the command object to be used for the SelectCommand
            ' property for the adapter.
            providerCommand.Connection = connection
            ' Associates the command object with the data adapter.
            providerAdapter.SelectCommand = providerCommand
            ' Associates the data adapter object with the command builder object.
            providerCommandBuilder.DataAdapter = providerAdapter
            ' Returns a delimited identifier.
            quotedIdentifier = providerCommandBuilder.QuoteIdentifier("Test")

            ' "Test" has four characters, so a length of six means one quoting character on each
            ' side; "[Test]" gives "[" and "]". Any other length, such as an unquoted "Test", sets
            ' DelimiterStyle to None and leaves the delimiters as they were.
            If quotedIdentifier.Length = 6 Then
                DataSource.DelimiterStyle = DBDelimiterStyleEnum.Custom
                DataSource.LeftDelimiter = quotedIdentifier.Substring(0, 1)
                DataSource.RightDelimiter = quotedIdentifier.Substring(5, 1)
            Else
                DataSource.DelimiterStyle = DBDelimiterStyleEnum.None
            End If

        Finally
            ' Close only if Open succeeded, then dispose; this runs on every exit path after the
            ' connection was created.
            If connection.State = ConnectionState.Open Then connection.Close()
            connection.Dispose()
            connection = Nothing
        End Try
    End Sub
#End Region
#Region "ConnectionStringCheck"
    ''' <summary>
    ''' Tries to open a connection of the given type and returns "" on success or the exception
    ''' message on failure; only OLE and ODBC are tested, and every other type returns "" without
    ''' any attempt.
    ''' </summary>
    Public Shared Function IsConnectionValid(ByVal ConnectionString As String, ByVal ConnectionType As ConnectionTypeEnum) As String
        Dim ErrorMessage As String = String.Empty
        ' No Case Else, so unlisted connection types skip straight to returning the empty message.
        Select Case ConnectionType
            Case ConnectionTypeEnum.OLE
                Dim PrimaryConnection As New OleDbConnection(ConnectionString)
                Try
                    PrimaryConnection.Open()
                Catch ex As Exception
                    ' The Finally still runs before this message is returned, so the connection is
                    ' cleaned up on the failure path too.
                    Return ex.Message
                Finally
                    If PrimaryConnection.State = ConnectionState.Open Then
                        PrimaryConnection.Close()
                    End If
                    PrimaryConnection.Dispose()
                    PrimaryConnection = Nothing
                End Try

            ' The ODBC check follows the same open-and-report pattern as the OleDb one.
            Case ConnectionTypeEnum.ODBC
                Dim PrimaryConnection As New OdbcConnection(ConnectionString)
                Try
                    PrimaryConnection.Open()
                Catch ex As Exception
                    Return ex.Message
                Finally
                    If PrimaryConnection.State = ConnectionState.Open Then
                        PrimaryConnection.Close()
                        PrimaryConnection.Dispose()
                        PrimaryConnection = Nothing
                    End If
                End Try
        End Select
        ' Reaching this line means either a successful open or an untested connection type.
        Return ErrorMessage
    End Function
#End Region
#Region "SQLServer"
    ''' <summary>
    ''' Lists SQL Server instance names found through SMO enumeration, reading the first column of
    ''' each returned row.
    ''' </summary>
    Public Shared Function GetSQLServerList() As ArrayList
        Dim xList As New ArrayList
        ' False asks SMO to look beyond the local machine, so the result depends on which servers
        ' answer the network enumeration and can differ between calls.
        Dim xDataTable As DataTable = Microsoft.SqlServer.Management.Smo.SmoApplication.EnumAvailableSqlServers(False)

        '  loop server list
        For Each xDataRow As DataRow In xDataTable.Rows
            ' fill the list
            xList.Add(xDataRow(0).ToString)
        Next
        ' An empty list means no instance answered; SMO errors are not caught here.
        Return xList

    End Function
    ''' <summary>
    ''' Lists the database names on one SQL Server instance through SMO, with Windows or SQL
    ''' authentication. Returns Nothing when SQL authentication is chosen without both a user name
    ''' and a password, or when the connection does not end up open.
    ''' </summary>
    Public Shared Function GetSQLServerDatabases(ByVal SQLServer As String, _
                                                 Optional ByVal UseNTLogin As Boolean = True, _
                                                 Optional ByVal Username As String = "", _
                                                 Optional ByVal Password As String = "") As ArrayList
        ' Connection errors surface while connecting or while the databases are enumerated and
        ' reach the caller unwrapped.
        Dim xList As New ArrayList
        Dim srv As Microsoft.SqlServer.Management.Smo.Server
        ' "(local)" or an empty name connects to the default local instance with the parameterless
        ' Server, ignoring UseNTLogin and the credentials.
        Select Case SQLServer
            Case "(local)", String.Empty
                srv = New Microsoft.SqlServer.Management.Smo.Server
            Case Else
                ' Windows authentication uses the instance name alone, with no explicit
                ' ServerConnection.
                If UseNTLogin Then
                    srv = New Microsoft.SqlServer.Management.Smo.Server(SQLServer)
                Else
                    ' Both the user name and the password must be non-empty; if either is missing,
                    ' Nothing is returned without any connection attempt.
                    If Not Username = "" And Not Password = "" Then
                        Dim ssc As New Microsoft.SqlServer.Management.Common.ServerConnection
                        ssc.ServerInstance = SQLServer
                        ssc.LoginSecure = False
                        ssc.Login = Username
                        ssc.Password = Password
                        ' Connect is called before the Server is built, so a login failure throws
                        ' here.
                        ssc.Connect()
                        srv = New Microsoft.SqlServer.Management.Smo.Server(ssc)
                        ' Nothing signals a connection that did not stay open after Connect.
                        If ssc.IsOpen = False Then Return Nothing
                    Else
                        Return Nothing
                    End If
                End If
        End Select
        ' create ArrayList, containing all databases in one instance of SQL Server

        For Each db As Microsoft.SqlServer.Management.Smo.Database In srv.Databases
            ' fill the list
            xList.Add(db.Name)
        Next

        ' it is smart to disconnect
        srv.ConnectionContext.Disconnect()
        ' Names follow the order of srv.Databases, and the connection has been disconnected before
        ' returning.
        Return xList
    End Function
#End Region

#Region "Not Used"
    ''' <summary>
    ''' Reads all rows of a table with SELECT * for OLE and ODBC sources only, with no progress
    ''' reporting or cancellation; every other connection type returns Nothing.
    ''' </summary>
    Public Shared Function Old_Not_Used_GetTableData(ByRef DataSource As CDataSource, ByRef DataTable As CDataTable) As System.Data.DataTable
        Try
            ' Takes the connection type from the DataSource argument rather than from
            ' DataTable.DataSource.
            Select Case DataSource.ConnectionType
                Case ConnectionTypeEnum.OLE
                    Dim tblSchemaData As New OleDbCommand()
                    Dim dtdaAdapter As OleDbDataAdapter
                    Dim odtData As New DataTable
                    Dim iCount As Integer
                    Dim iState As Integer = 0
                    Using dcConnection As New OleDbConnection(DataSource.ConnectString)
                        tblSchemaData.CommandType = CommandType.Text
                        tblSchemaData.Connection = dcConnection
                        ' QueryName goes into the FROM clause unchanged, and SelectDefault is not
                        ' consulted.
                        tblSchemaData.CommandText = "SELECT * FROM " + DataTable.QueryName
                        dtdaAdapter = New System.Data.OleDb.OleDbDataAdapter(tblSchemaData)
                        iCount = dtdaAdapter.Fill(odtData)
                        tblSchemaData = Nothing
                        dtdaAdapter = Nothing
                        dcConnection.Dispose()
                    End Using
                    Return odtData
                Case ConnectionTypeEnum.ODBC
                    Dim tblSchemaData As New OdbcCommand()
                    Dim dtdaAdapter As System.Data.Odbc.OdbcDataAdapter
                    Dim odtData As New DataTable
                    Dim iCount As Integer
                    Dim iState As Integer = 0
                    Using dcConnection As New OdbcConnection(DataSource.ConnectString)
                        tblSchemaData.CommandType = CommandType.Text
                        tblSchemaData.Connection = dcConnection
                        tblSchemaData.CommandText = "SELECT * FROM " + DataTable.QueryName
                        dtdaAdapter = New System.Data.Odbc.OdbcDataAdapter(tblSchemaData)
                        iCount = dtdaAdapter.Fill(odtData)
                        tblSchemaData = Nothing
                        dtdaAdapter = Nothing
                        dcConnection.Dispose()
                    End Using
                    Return odtData
                ' Nothing, not an empty table, for connection types other than OLE and ODBC.
                Case Else
                    Return Nothing
            End Select

        Catch ex As Exception
            Throw New ApplicationException("GetOleDBTreeNavValueData:" + ex.Message, ex)
        End Try
    End Function
#End Region
End Class
End Namespace
