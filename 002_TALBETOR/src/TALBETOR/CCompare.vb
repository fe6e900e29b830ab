' Compares two DataTables from a CCompareSettings object and fills a CCompareResults object with
' labelled rows, counts and a summary. CompareData checks the settings, then runs PreProcessData
' once per source to turn every value into text, apply the column rules, keep and order the mapped
' columns and add a key column with missing, duplicate and one-to-many flags. CompareDataSets then
' labels rows by whole-row set operations, filters them to the requested kinds and counts them,
' and CompareSummary turns the counts into a table. HierarchicalResults reads the finished
' Results. CompareData and CompareDataSets report progress to an optional callback that can stop
' the run.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Resources

Namespace TALBETOR
''' <summary>
''' An instance keeps one settings object and the results of its latest run in fields. Each
''' CompareData call replaces CompareResults with a new object, so a reference taken from an earlier
''' run keeps that run's tables and counts. CompareDataSets and CompareSummary read and write the
''' same CompareResults, so they only make sense in the order CompareData runs them, and
''' HierarchicalResults belongs after both.
''' </summary>
Public Class CCompare

    Private intCompareBase As Integer
    ''' <summary>
    ''' Backing field of CompareResults; both constructors and every CompareData call assign a fresh
    ''' object to it.
    ''' </summary>
    Private _compareResults As CCompareResults

    ''' <summary>
    ''' Starts as an empty settings object so the parameterless constructor leaves a reference in
    ''' place; the other constructor, the CompareSettings property and the two-argument CompareData
    ''' each replace it.
    ''' </summary>
    Private _CompareSettings As New CCompareSettings
    ''' <summary>
    ''' All labels, progress texts and error messages come from the resource set TALBETOR.CDU in the
    ''' assembly that holds AppUtils. GetString returns Nothing for a name it lacks, and the &amp;
    ''' operator treats that as empty. The result labels are looked up again at every use and
    ''' matched as text, so the same name must give the same string throughout a run.
    ''' </summary>
    Private ResourceManager As New ResourceManager("TALBETOR.CDU", GetType(AppUtils).Assembly)

    ''' <summary>
    ''' Column names that PreProcessData and CompareDataSets add to the working tables. The Where
    ''' and OrderBy strings written in CompareData are built from the same fields, so renaming one
    ''' also changes the filters handed to callers.
    ''' </summary>
    Private c_CompareResultsCol As String = "Compare_Results"
    Private c_SourceCol As String = "Source_Table_Name"
    Private c_DataKeysCol As String = "Comparison_Key_Values"
    Private c_DuplicateKeysCol As String = "Has_Duplicate_Key"
    Private c_MissingKeysCol As String = "Missing_Key"
    Private c_OneToManyKeysCol As String = "One_To_Many_Key"
    ''' <summary>
    ''' Tokens the SUBSTRING and REMOVEAFTER rules accept for their flag arguments, matched after
    ''' the argument is trimmed and upper-cased, so true, True and TRUE all count; any other text
    ''' stops the rule for that row.
    ''' </summary>
    Private Const c_True As String = "TRUE"
    Private Const c_False As String = "FALSE"
    ''' <summary>
    ''' The next four names come from CompareMap and address columns of CompareMap.DataSettings: the
    ''' source 1 column name, the source 2 column name, the value used to sort map rows, and the
    ''' type value that PreProcessData compares with c_Exclude and AddDataKeysColumn compares with
    ''' CompareMap.MAPPED_YES.
    ''' </summary>
    Private Const c_Source1Col As String = CompareMap.DD_COLNAME
    Private Const c_Source2Col As String = CompareMap.MAP_COLNAME
    Private Const c_ColOrdinalCol As String = CompareMap.COMPAREMAP_KEY
    Private Const c_ColTypeCol As String = CompareMap.DATACOL_KEY
    ''' <summary>
    ''' Type value in the map that drops a column: PreProcessData removes such columns from the
    ''' working table and skips them when ordering, whatever else the map row says.
    ''' </summary>
    Private Const c_Exclude As String = "0"
    ''' <summary>
    ''' Written into the key twice, as §§, in place of a null key part. The missing-key expression
    ''' looks for that pair, so any key that contains these two characters in a row is flagged as
    ''' missing, whether the pair came from a null or from the data itself.
    ''' </summary>
    Private Const c_TempLinkChar As String = "§"
    ''' <summary>
    ''' Table names given to the intermediate Equal, Source1Only and Source2Only tables in
    ''' CompareDataSets; the table passed on to callers is renamed Results.
    ''' </summary>
    Private Const c_EqualResults As String = "Equal_Results"
    Private Const c_Source1OnlyResults As String = "Source1_Only_Results"
    Private Const c_Source2OnlyResults As String = "Source2_Only_Results"
    ''' <summary>
    ''' Name of the summary table and of its two columns: a text label and an Integer count.
    ''' </summary>
    Private Const c_Summary As String = "Summary"
    Private Const c_DescriptionKey As String = "Description"
    Private Const c_ValueKey As String = "Value"
    ''' <summary>
    ''' Name of the table HierarchicalResults builds and of the four columns after its first two,
    ''' which hold the row key, the column name and the value taken from each source.
    ''' </summary>
    Private Const c_HierarchicalData As String = "Hierarchical_Data"
    Private Const c_DataKeyCol As String = "Data_Key"
    Private Const c_DataColCol As String = "Data_Column"
    Private Const c_Source1DataCol As String = "Source1_Data"
    Private Const c_Source2DataCol As String = "Source2_Data"

    Public Sub New()
        CompareResults = New CCompareResults
    End Sub

    ''' <summary>
    ''' Passing Nothing is accepted here; CompareData then stops with the not-initialized error
    ''' before touching any data.
    ''' </summary>
    Public Sub New(ByVal CompareSettings As CCompareSettings)
        _CompareSettings = CompareSettings
        CompareResults = New CCompareResults
    End Sub

    ''' <summary>
    ''' Setting Nothing is accepted; CompareData, CompareDataSets, CompareSummary and
    ''' HierarchicalResults each test for it and throw the not-initialized error.
    ''' </summary>
    Public Property CompareSettings() As CCompareSettings
        Get
            Return _CompareSettings
        End Get
        Set(ByVal Value As CCompareSettings)
            _CompareSettings = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced by CompareData on every run; CompareDataSets, CompareSummary and
    ''' HierarchicalResults read their inputs from it and write their tables into it.
    ''' </summary>
    Public Property CompareResults() As CCompareResults
        Get
            Return _compareResults
        End Get
        Set(ByVal Value As CCompareResults)
            _compareResults = Value
        End Set
    End Property

    ''' <summary>
    ''' Accepts a CompareSettings Object, performs the specified comparison and returns
    ''' a fully populated CompareResults Object.
    ''' </summary>
    ''' <param name="CompareSettings"></param>
    ''' <returns></returns>
    ''' <remarks>Number of properties are optional.</remarks>
    Public Function CompareData(ByVal Callback As CompareStatus, ByVal CompareSettings As CCompareSettings) As CCompareResults
        ' Stores the settings on this instance before the run, so later calls to CompareDataSets,
        ' CompareSummary or HierarchicalResults use them too.
        _CompareSettings = CompareSettings
        Return CompareData(Callback)
    End Function

    ''' <summary>
    ''' Performs the specified comparison and returns
    ''' a fully populated CompareResults Object.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Number of properties are optional.</remarks>
    Public Function CompareData(ByVal Callback As CompareStatus) As CCompareResults
        ' Runs the whole comparison: sets up a fresh results object with its filter strings,
        ' checks the settings, preprocesses both sources, compares them and builds the summary.
        ' Progress goes to Callback at fixed points; when the callback returns True the function
        ' leaves at once and returns Nothing, since Exit Function hands back the default value.
        ' Every failure, the checks below included, comes back as an ApplicationException whose
        ' message starts with the CompareData failure text.
        Dim HasCallbackLocal As Boolean = False
        Dim intPercentCompleteLocal As Integer
        ' Upper bound handed to CompareDataSets for its progress range; that range starts where
        ' preprocessing ends, at 60, and the last two reports here use 100.
        Dim intTotalPercentCompleteLocal As Integer = 95

        Dim dtStartTimeLocal As Date
        Dim dtEndTimeLocal As Date

        Try
            ' Start time for the elapsed-time message sent near the end of the run.
            dtStartTimeLocal = Now
            If Not Callback Is Nothing Then HasCallbackLocal = True

            ' A new results object per run, so no table or count from an earlier run carries over
            ' into this one.
            CompareResults = New CCompareResults()
            With CompareResults
                ' The column names and the filter and sort strings set here are stored on the
                ' results object for callers; the comparison below uses its own constants and does
                ' not read them back.
                .CompareResultsCol = c_CompareResultsCol
                .SourceCol = c_SourceCol
                .DataKeysCol = c_DataKeysCol
                .DuplicateKeysCol = c_DuplicateKeysCol
                .MissingKeysCol = c_MissingKeysCol
                .OneToManyKeysCol = c_OneToManyKeysCol
                ' Each filter compares Compare_Results with a label read from the resources, the
                ' same label CompareDataSets writes into that column, so EqualWhere reads
                ' Compare_Results = '<equal label>'. The label is placed between single quotes
                ' exactly as the resource gives it.
                .EqualWhere = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Equal") & "'"
                .Source1OnlyWhere = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Source1Only") & "'"
                .Source2OnlyWhere = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Source2Only") & "'"
                .UnequalWhere = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Unequal") & "'"
                .ErrorsWhere = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Error") & "'"
                ' Chr(32) is a space, so this yields Source_Table_Name = '<both label>' AND
                ' Has_Duplicate_Key = true. Both is the Source value CompareDataSets gives to
                ' equal rows, so these Both filters only match equal rows that carry the flag.
                .BothDuplicateKeysWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Both") & "'" & Chr(32) & "AND" & Chr(32) & c_DuplicateKeysCol & " = true "
                .BothMissingKeysWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Both") & "'" & Chr(32) & "AND" & Chr(32) & c_MissingKeysCol & " = true "
                .Source1DuplicateKeysWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Source1") & "'" & Chr(32) & "AND" & Chr(32) & c_DuplicateKeysCol & " = true "
                .Source1MissingKeysWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Source1") & "'" & Chr(32) & "AND" & Chr(32) & c_MissingKeysCol & " = true "
                .Source1OneToManyWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Source1") & "'" & Chr(32) & "AND" & Chr(32) & c_OneToManyKeysCol & " = true "
                .Source2DuplicateKeysWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Source2") & "'" & Chr(32) & "AND" & Chr(32) & c_DuplicateKeysCol & " = true "
                .Source2MissingKeysWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Source2") & "'" & Chr(32) & "AND" & Chr(32) & c_MissingKeysCol & " = true "
                .Source2OneToManyWhere = c_SourceCol & " = '" & ResourceManager.GetString("UI_Compare_Results_Source2") & "'" & Chr(32) & "AND" & Chr(32) & c_OneToManyKeysCol & " = true "
                ' The full result table sorts by label, then key, then source, so rows of the same
                ' key from both sources sit next to each other within one label.
                .CompareResultsOrderBy = c_CompareResultsCol & ", " & c_DataKeysCol & ", " & c_SourceCol
                .ErrorsOrderBy = c_CompareResultsCol & ", " & c_DuplicateKeysCol & ", " & c_MissingKeysCol & ", " & c_DataKeysCol
                .Source1OrderBy = c_DataKeysCol
                .Source2OrderBy = c_DataKeysCol
            End With
            '////////////////////////////////////////////////
            '// Make sure everything's hooked up properly. //
            '////////////////////////////////////////////////
            If _CompareSettings Is Nothing Then Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareSettings_NotInitialized"))

            With _CompareSettings
                ' At least one result kind must be requested; otherwise the final filter in
                ' CompareDataSets would drop every row, so the run stops here instead. The
                ' Booleans are combined with Or, which evaluates all five properties.
                If Not (.ReportEqual Or .ReportSource1Only Or .ReportSource2Only Or .ReportUnequal Or .ReportErrors) Then
                    Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareSettings_NoSelectedCompareResults"))
                End If
            End With

            '///////////////////////////////////////////
            '// Make sure the data was fully acquired //
            '///////////////////////////////////////////
            intPercentCompleteLocal = 5
            ' A callback that returns True cancels: Exit Function returns Nothing without touching
            ' the data. The arguments are total percent, item percent, two counts this class
            ' always passes as -1, a heading and a detail message.
            If HasCallbackLocal Then If Callback.Invoke(intPercentCompleteLocal, 30, -1, -1, ResourceManager.GetString("UI_Proccessing_Data_Gathering"), ResourceManager.GetString("UI_Compare_All_Getting_DataTable1")) Then Exit Function

            ' A second report at the same 5 percent, with item progress reset to 0 and no detail
            ' text, just before source 1 is processed.
            If HasCallbackLocal Then If Callback.Invoke(intPercentCompleteLocal, 0, -1, -1, ResourceManager.GetString("UI_Proccessing_Data_Gathering"), "") Then Exit Function
            '///////////////////////////////////////////
            '// Preprocess Data before with Map Rules //
            '///////////////////////////////////////////
            CompareResults.DataTable1 = PreProcessData(1)

            If CompareResults.DataTable1 Is Nothing Then Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareData_DataTable1NotPopulated"))

            ' Percent steps are 5 before source 1, 35 after it, 40 before source 2 and 60 after
            ' it; CompareDataSets then gets 60 and 95 as its range.
            intPercentCompleteLocal = 35
            If HasCallbackLocal Then If Callback.Invoke(intPercentCompleteLocal, 100, -1, -1, ResourceManager.GetString("UI_Proccessing_Data_Gathering"), ResourceManager.GetString("UI_Compare_All_Got_DataTable1")) Then Exit Function

            intPercentCompleteLocal = 40
            If HasCallbackLocal Then If Callback.Invoke(intPercentCompleteLocal, 0, -1, -1, ResourceManager.GetString("UI_Compare_All_GettingData_2"), "") Then Exit Function

            ' Source 2 is preprocessed with the same steps as source 1, so both tables come out
            ' with the same added columns at the same positions and their mapped columns in the
            ' same map order, which the whole-row comparison relies on.
            CompareResults.DataTable2 = PreProcessData(2)

            If CompareResults.DataTable2 Is Nothing Then Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareData_DataTable2NotPopulated"))

            intPercentCompleteLocal = 60
            If HasCallbackLocal Then If Callback.Invoke(intPercentCompleteLocal, 100, -1, -1, ResourceManager.GetString("UI_Compare_All_Got"), ResourceManager.GetString("UI_Compare_All_Got_DataTable2")) Then Exit Function

            '//////////////////////////////////////////////////////////////////////
            '// Call the Code to actually do the data comparison and get results //
            '//////////////////////////////////////////////////////////////////////
            Dim blnReportCompareData As Boolean = CompareDataSets(Callback, intPercentCompleteLocal, intTotalPercentCompleteLocal)

            '///////////////////////////////////////////
            '// Call the Code to get the Summary Data //
            '///////////////////////////////////////////
            Dim blnReportSummary As Boolean = CompareSummary()

            ' Taken after the summary, so the elapsed time covers checking, preprocessing,
            ' comparison and summary.
            dtEndTimeLocal = Now

            ' The detail text is the start-time label followed by the TimeSpan between start and
            ' end in its default text form, such as 00:00:01.2500000.
            If HasCallbackLocal Then If Callback.Invoke(100, 100, -1, -1, ResourceManager.GetString("UI_Performance_Procesing_Time"), ResourceManager.GetString("UI_Performance_Start_Time") & dtEndTimeLocal.Subtract(dtStartTimeLocal).ToString) Then Exit Function

            If HasCallbackLocal Then If Callback.Invoke(100, 100, -1, -1, ResourceManager.GetString("UI_Performance_Procesing_Time"), ResourceManager.GetString("UI_Compare_All_Compare_All_Complete")) Then Exit Function

            ' Only reached when the run got this far, so a cancelled or failed run never sets
            ' LastRun on the new results object.
            CompareResults.LastRun = Now

            Return CompareResults

        Catch ex As Exception
            ' Wraps every exception, the validation errors above included, so the message chain
            ' nests: the CompareData text, then the text of the inner method, then the original
            ' message; the original exception stays reachable as InnerException.
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareData_Failure") & Chr(32) & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' True for a column rule that PreProcessData applies by its name (UPPER, LEFT(...), ...) or
    ''' as an XXXX template, so that it is never used as a number or date format.
    ''' </summary>
    Private Shared Function IsNamedRule(ByVal rule As String) As Boolean
        ' The rule is upper-cased before the test, so case does not matter. UPPER, LOWER, TRIM and
        ' REVERSE must be the whole rule; LEFT, REPLACE, LPAD, RPAD, REMOVE, INSERT and SUBSTRING
        ' only need to start it, which also covers REMOVEAFTER. For example LEFT(2) and upper
        ' match while 0.00 does not, so PreProcessData formats numeric values with 0.00.
        Return rule.Contains("XXXX") OrElse System.Text.RegularExpressions.Regex.IsMatch(rule.ToUpper(), "^(UPPER|LOWER|TRIM|REVERSE)$|^(LEFT|REPLACE|LPAD|RPAD|REMOVE|INSERT|SUBSTRING)")
    End Function

    ''' <summary>
    ''' This function applies the preprocessing rules (SQL String Functions)
    ''' to the original data, removes the columns that are not mapped and
    ''' adds the key and flag columns.
    ''' </summary>
    ''' <param name="SourceTable">Which Source table are we pre-processing data for?  Source1 = 1, Source2 = 2</param>
    ''' <returns>DataTable (Same as function with row limitations and preprocessing)</returns>
    ''' <remarks></remarks>
    Private Function PreProcessData(ByVal SourceTable As Integer) As DataTable
        ' Builds the working table for one source. It copies the source rows into an all-text
        ' table, applies the rule in each column's SQLFunctions property, drops the unmapped and
        ' excluded columns, orders the rest by the map, then adds four columns at the front: the
        ' key expression, the missing flag, the duplicate flag and the one-to-many flag. Rows
        ' sharing a non-missing key are flagged as duplicates before the table is returned. The
        ' tables in the settings object are left unchanged.
        Dim dicColumnsToRemove As New Collection
        ' Used twice: first as the parse status of a SUBSTRING or REMOVEAFTER rule, later as the
        ' found-in-map flag in the column-removal loop.
        Dim blnReturnKeyOK As Boolean = False
        Dim blnHasSQLFunctions As Boolean
        ' Dummy row added to the all-text clone; the concatenation below explains its use.
        Dim drTempKeyLocal As DataRow = Nothing
        '///////////////////////
        '// Local Declaration //
        '///////////////////////
        Dim strSourceTable As String
        Dim strExtendedProperty As String
        Dim blnIsNamedRule As Boolean
        Dim dataKeys() As String

        ' These four flags hold the second to fifth arguments of a SUBSTRING or REMOVEAFTER rule:
        ' blnKeysAreCaseSensitive the second, blnAllJoinsApplyToSourcetable the third,
        ' blnClearWhenNotFound the fourth and blnAllColumnsAreImportant the fifth.
        Dim blnAllColumnsAreImportant As Boolean
        Dim blnAllJoinsApplyToSourcetable As Boolean
        Dim blnClearWhenNotFound As Boolean
        Dim blnKeysAreCaseSensitive As Boolean

        Dim dtWorkingTable As DataTable
        Dim _tempDataTable As DataTable

        Dim dcWorkingColumn As DataColumn

        Try
            ' Source 1 and source 2 run the same steps on their own table; only the map column
            ' used to look up each column's name differs, c_Source1Col or c_Source2Col. Any other
            ' number returns Nothing.
            Select Case SourceTable
                Case 1
                    strSourceTable = c_Source1Col

                    ' Clone copies the structure without rows, so the type change below touches
                    ' only this copy and never the settings' table.
                    _tempDataTable = _CompareSettings.DataTable1.Clone

                    '///////////////////////////////////////////////////////////////////////////////////////////
                    '//  Make sure there isn't a problem with Datatypes.  All data should be treated as text. //
                    '///////////////////////////////////////////////////////////////////////////////////////////
                    For Each cl As DataColumn In _tempDataTable.Columns
                        ' Every column becomes String so both sources compare as text:
                        ' DataRowComparer matches values together with their types, so an Integer
                        ' 5 in one source and a text 5 in the other would never be equal. The
                        ' change is possible because the clone has no rows yet.
                        If Not cl.DataType Is Type.GetType("System.String") Then cl.DataType = Type.GetType("System.String")
                    Next

                    '////////////////////////////////////////////
                    '// Add a Key value for the initial column //
                    '////////////////////////////////////////////
                    drTempKeyLocal = _tempDataTable.NewRow
                    ' The dummy row goes first so the concatenation below starts with a row of the
                    ' all-text clone. Only the first column is set; a table with no columns fails
                    ' on this line.
                    drTempKeyLocal(0) = "Initial"
                    _tempDataTable.Rows.Add(drTempKeyLocal)
                    _tempDataTable.AcceptChanges()

                    ' CopyToDataTable builds its table from the first row's table, here the
                    ' all-text clone, and loads every row after it by position, so the source
                    ' values arrive in String columns. The dummy row also keeps the sequence from
                    ' being empty, which CopyToDataTable does not accept. The new table holds new
                    ' rows, so the rules below leave the settings' table alone.
                    dtWorkingTable = _tempDataTable.AsEnumerable.Concat(_CompareSettings.DataTable1.AsEnumerable).CopyToDataTable

                    dtWorkingTable.TableName = _CompareSettings.DataTable1.TableName

                    '///////////////////////////////////
                    '// Delete the Initial Key Values //
                    '///////////////////////////////////

                    dtWorkingTable.Rows(0).Delete()
                    ' Delete only marks the dummy row; AcceptChanges removes it for good, so the
                    ' rule loop, the key and the duplicate grouping never see it.
                    dtWorkingTable.AcceptChanges()

                    ' Read from the clone's extended properties; CBool of a missing property gives
                    ' False, so a table without the flag skips all rules, and with it each column
                    ' still needs its own SQLFunctions text to get one.
                    If CBool(_tempDataTable.ExtendedProperties("ColumnHasSQLFunctions")) Then
                        For Each cx As DataColumn In _tempDataTable.Columns
                            If cx.ExtendedProperties.ContainsKey("SQLFunctions") Then
                                strExtendedProperty = cx.ExtendedProperties("SQLFunctions").ToString()
                                ' Every occurrence of the text 2000 in the rule becomes two single
                                ' quotes; the REPLACE, LPAD, RPAD, INSERT, SUBSTRING and
                                ' REMOVEAFTER branches then turn each pair of quotes in their
                                ' arguments into one quote.
                                strExtendedProperty = strExtendedProperty.Replace("2000", "''")
                                ' Worked out once per column, since the rule is the same for all
                                ' its rows.
                                blnIsNamedRule = IsNamedRule(strExtendedProperty)

                                ' Each row runs inside its own Try, so one failing value does not
                                ' stop the rule for the rest of the column; LEFT(5) on a
                                ' three-character value throws and only that value keeps its text.
                                For Each dr1 As DataRow In dtWorkingTable.Rows
                                    Try
                                        ' Empty text and DBNull both give an empty ToString and
                                        ' are skipped, so no rule can fill an empty cell.
                                        If dr1(cx.ColumnName).ToString() <> "" Then
                                            ' Unless the rule is a named rule or a template, a
                                            ' value that parses as a number or date goes through
                                            ' Format with the rule text as the format string.
                                            ' Parsing and formatting follow the current culture:
                                            ' rule "0.00" turns "3.5" into "3.50" where the
                                            ' decimal separator is a period.
                                            If Not blnIsNamedRule AndAlso IsNumeric(dr1(cx.ColumnName).ToString) Then
                                                dr1(cx.ColumnName) = Format(CDec(dr1(cx.ColumnName).ToString), strExtendedProperty)

                                            ElseIf Not blnIsNamedRule AndAlso IsDate(dr1(cx.ColumnName).ToString()) Then
                                                ' Only reached when the value is not numeric. IsDate
                                                ' and CDate parse with the current culture and
                                                ' Format then writes the date with the rule text as
                                                ' its pattern, so the same value can come out
                                                ' differently on machines with other regional
                                                ' settings.
                                                dr1(cx.ColumnName) = Format(CDate(dr1(cx.ColumnName).ToString), strExtendedProperty)

                                            ElseIf strExtendedProperty.Contains("XXXX") Then
                                                ' Template rule: the value goes where XXXX stands,
                                                ' so PRE-XXXX turns 42 into PRE-42. Every XXXX in
                                                ' the rule is replaced.
                                                dr1(cx.ColumnName) = strExtendedProperty.Replace("XXXX", dr1(cx.ColumnName).ToString)

                                            ElseIf strExtendedProperty.ToUpper() = "UPPER" Then
                                                ' UPPER, LOWER and TRIM must be the whole rule text,
                                                ' in any case, with nothing around them.
                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString().ToUpper

                                            ElseIf strExtendedProperty.ToUpper() = "LOWER" Then
                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString().ToLower()

                                            ElseIf strExtendedProperty.ToUpper() = "TRIM" Then
                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString().Trim()

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("LEFT") Then
                                                ' The text between LEFT( and the last closing
                                                ' parenthesis is split at commas and passed to
                                                ' String.Substring, which counts from zero: with
                                                ' ABCDEFG, LEFT(2) gives CDEFG and LEFT(2,3) gives
                                                ' CDE. A rule without a closing parenthesis throws
                                                ' here and leaves every value unchanged.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(5)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                ' GetUpperBound(0) is the last index, so 0 means one
                                                ' argument; with three or more arguments only the
                                                ' first two are used.
                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Substring(CInt(dataKeys(0).Trim))
                                                Else
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Substring(CInt(dataKeys(0).Trim), CInt(dataKeys(1).Trim))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper() = "REVERSE" Then
                                                ' StrReverse reverses the characters, so ABC becomes
                                                ' CBA; REVERSE must be the whole rule.
                                                dr1(cx.ColumnName) = StrReverse(dr1(cx.ColumnName).ToString)

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("REPLACE") Then
                                                ' REPLACE(old,new) needs exactly two arguments and
                                                ' leaves the value unchanged otherwise. The
                                                ' arguments are not trimmed, so REPLACE(a, b)
                                                ' replaces a with a space followed by b, and because
                                                ' of the split neither argument can contain a comma.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(8)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 1 Then
                                                    dataKeys(0) = dataKeys(0).Replace("''", "'")
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Replace(dataKeys(0), dataKeys(1))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("LPAD") Then
                                                ' LPAD(width) pads with spaces on the left;
                                                ' LPAD(width,char) pads with the first character of
                                                ' the second argument, which is not trimmed:
                                                ' LPAD(6,0) turns 42 into 000042, while LPAD(6, 0)
                                                ' pads with spaces. A value already as wide or wider
                                                ' is left as it is.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(5)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadLeft(CInt(dataKeys(0).Trim))
                                                Else
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadLeft(CInt(dataKeys(0).Trim), CChar(dataKeys(1)))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("RPAD") Then
                                                ' Works like LPAD but pads on the right: RPAD(5,*)
                                                ' turns AB into AB***.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(5)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadRight(CInt(dataKeys(0).Trim))
                                                Else
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadRight(CInt(dataKeys(0).Trim), CChar(dataKeys(1)))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("REMOVE(") Then
                                                ' REMOVE(start) drops everything from start on and
                                                ' REMOVE(start,count) drops count characters: with
                                                ' ABCDEF, REMOVE(3) gives ABC and REMOVE(1,2) gives
                                                ' ADEF. The test includes the opening parenthesis so
                                                ' REMOVEAFTER rules fall through to their own
                                                ' branch.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(7)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Remove(CInt(dataKeys(0).Trim))
                                                Else
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Remove(CInt(dataKeys(0).Trim), CInt(dataKeys(1).Trim))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("INSERT") Then
                                                ' INSERT(position,text) needs exactly two arguments;
                                                ' the text is not trimmed, so INSERT(0,X) turns 12
                                                ' into X12 and INSERT(0, X) inserts a space before
                                                ' X.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(7)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 1 Then
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Insert(CInt(dataKeys(0).Trim), dataKeys(1))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("SUBSTRING") Then
                                                ' SUBSTRING(marker,flag,flag,flag,flag) cuts the
                                                ' value at a marker; Substring(10) skips the ten
                                                ' characters of SUBSTRING( and the last closing
                                                ' parenthesis is removed first.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(10)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                ' Exactly five arguments are needed; any other count
                                                ' leaves the value as it is.
                                                If dataKeys.GetUpperBound(0) = 4 Then
                                                    ' The status and flags are reset for every row
                                                    ' because these variables live for the whole method
                                                    ' and a previous row or column may have left them
                                                    ' set.
                                                    blnReturnKeyOK = True
                                                    blnKeysAreCaseSensitive = False
                                                    blnAllJoinsApplyToSourcetable = False
                                                    blnClearWhenNotFound = False
                                                    blnAllColumnsAreImportant = False

                                                    ' A blank marker stops the rule; otherwise each pair
                                                    ' of quotes in it becomes one quote. The marker is
                                                    ' not trimmed, so spaces around it are part of what
                                                    ' is searched for.
                                                    If dataKeys(0).Trim = "" Then
                                                        blnReturnKeyOK = False
                                                    Else
                                                        dataKeys(0) = dataKeys(0).Replace("''", "'")
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        ' Each flag argument must be TRUE or FALSE; the
                                                        ' first one that is neither skips the checks after
                                                        ' it and the rule does nothing for this row.
                                                        If dataKeys(1).ToUpper().Trim = c_True Then
                                                            blnKeysAreCaseSensitive = True
                                                        ElseIf dataKeys(1).ToUpper().Trim = c_False Then
                                                            blnKeysAreCaseSensitive = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(2).ToUpper().Trim = c_True Then
                                                            blnAllJoinsApplyToSourcetable = True
                                                        ElseIf dataKeys(2).ToUpper().Trim = c_False Then
                                                            blnAllJoinsApplyToSourcetable = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(3).ToUpper().Trim = c_True Then
                                                            blnClearWhenNotFound = True
                                                        ElseIf dataKeys(3).ToUpper().Trim = c_False Then
                                                            blnClearWhenNotFound = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(4).ToUpper().Trim = c_True Then
                                                            blnAllColumnsAreImportant = True
                                                        ElseIf dataKeys(4).ToUpper().Trim = c_False Then
                                                            blnAllColumnsAreImportant = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    Dim intSubstringStartingLocalLocal As Integer

                                                    If blnReturnKeyOK Then
                                                        If blnKeysAreCaseSensitive Then
                                                            ' When case does not matter both value and marker
                                                            ' are upper-cased before IndexOf; the index found is
                                                            ' then used on the original value, whose length
                                                            ' ToUpper does not change.
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.IndexOf(dataKeys(0))
                                                        Else
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.ToUpper.IndexOf(dataKeys(0).ToUpper)
                                                        End If

                                                        ' A marker at position 0 is found like any other.
                                                        ' When the third argument is false the result
                                                        ' starts after the marker, when it is true it
                                                        ' starts at the marker: for marker "ID:" in "X
                                                        ' ID:42", IndexOf gives 2, so the result is "42" or
                                                        ' "ID:42". The fourth argument empties the value
                                                        ' when the marker is not found, and the fifth trims
                                                        ' the result.
                                                        If intSubstringStartingLocalLocal >= 0 Then
                                                            If Not blnAllJoinsApplyToSourcetable Then
                                                                intSubstringStartingLocalLocal = intSubstringStartingLocalLocal + dataKeys(0).Length
                                                            End If
                                                            dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Substring(intSubstringStartingLocalLocal, dr1(cx.ColumnName).ToString.Length - intSubstringStartingLocalLocal)
                                                            If blnAllColumnsAreImportant Then
                                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Trim
                                                            End If

                                                        ElseIf blnClearWhenNotFound Then
                                                            dr1(cx.ColumnName) = ""
                                                        End If
                                                    End If
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("REMOVEAFTER") Then
                                                ' REMOVEAFTER takes the same five arguments and
                                                ' checks as SUBSTRING but keeps the part before the
                                                ' marker; Substring(12) skips REMOVEAFTER(.
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(12)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 4 Then
                                                    blnReturnKeyOK = True
                                                    blnKeysAreCaseSensitive = False
                                                    blnAllJoinsApplyToSourcetable = False
                                                    blnClearWhenNotFound = False
                                                    blnAllColumnsAreImportant = False

                                                    If dataKeys(0).Trim = "" Then
                                                        blnReturnKeyOK = False
                                                    Else
                                                        dataKeys(0) = dataKeys(0).Replace("''", "'")
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(1).ToUpper().Trim = c_True Then
                                                            blnKeysAreCaseSensitive = True
                                                        ElseIf dataKeys(1).ToUpper().Trim = c_False Then
                                                            blnKeysAreCaseSensitive = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(2).ToUpper().Trim = c_True Then
                                                            blnAllJoinsApplyToSourcetable = True
                                                        ElseIf dataKeys(2).ToUpper().Trim = c_False Then
                                                            blnAllJoinsApplyToSourcetable = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(3).ToUpper().Trim = c_True Then
                                                            blnClearWhenNotFound = True
                                                        ElseIf dataKeys(3).ToUpper().Trim = c_False Then
                                                            blnClearWhenNotFound = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(4).ToUpper().Trim = c_True Then
                                                            blnAllColumnsAreImportant = True
                                                        ElseIf dataKeys(4).ToUpper().Trim = c_False Then
                                                            blnAllColumnsAreImportant = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    Dim intSubstringStartingLocalLocal As Integer

                                                    If blnReturnKeyOK Then
                                                        If blnKeysAreCaseSensitive Then
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.IndexOf(dataKeys(0))
                                                        Else
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.ToUpper.IndexOf(dataKeys(0).ToUpper)
                                                        End If

                                                        ' The third argument works the other way round from
                                                        ' SUBSTRING: when it is true the marker is kept.
                                                        ' With AB-CD and marker -, IndexOf gives 2, so the
                                                        ' result is AB when the third argument is false and
                                                        ' AB- when it is true. The fourth argument empties
                                                        ' the value when the marker is missing and the fifth
                                                        ' trims the result.
                                                        If intSubstringStartingLocalLocal >= 0 Then
                                                            If blnAllJoinsApplyToSourcetable Then
                                                                intSubstringStartingLocalLocal = intSubstringStartingLocalLocal + dataKeys(0).Length
                                                            End If
                                                            dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Remove(intSubstringStartingLocalLocal)
                                                            If blnAllColumnsAreImportant Then
                                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Trim
                                                            End If

                                                        ElseIf blnClearWhenNotFound Then
                                                            dr1(cx.ColumnName) = ""
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Catch ex As Exception
                                        'If theres an error, leave the data alone  
                                        'Note some SQL Functions must be ran on the 
                                        'database server for accurate data comparison.
                                        'This includes functions such as GETDATE and
                                        'such as well as encryption, value verification functions
                                        'such as Is not null etc.
                                    End Try
                                Next

                                ' Commits the column's edits so the working table carries no
                                ' pending changes into the next column or the column-removal step.
                                dtWorkingTable.AcceptChanges()
                            End If
                        Next
                    End If

                ' Source 2 goes through the same steps as source 1 with DataTable2 and the map's
                ' c_Source2Col names; its rule branches match those above one for one, so a change
                ' to one rule has to be made in both places.
                Case 2
                    strSourceTable = c_Source2Col

                    _tempDataTable = _CompareSettings.DataTable2.Clone

                    '///////////////////////////////////////////////////////////////////////////////////////////
                    '//  Make sure there isn't a problem with Datatypes.  All data should be treated as text. //
                    '///////////////////////////////////////////////////////////////////////////////////////////
                    For Each cl As DataColumn In _tempDataTable.Columns
                        If Not cl.DataType Is Type.GetType("System.String") Then cl.DataType = Type.GetType("System.String")
                    Next

                    '////////////////////////////////////////////
                    '// Add a Key value for the initial column //
                    '////////////////////////////////////////////
                    blnHasSQLFunctions = CBool(_tempDataTable.ExtendedProperties("ColumnHasSQLFunctions"))
                    drTempKeyLocal = _tempDataTable.NewRow
                    drTempKeyLocal(0) = "Initial"
                    _tempDataTable.Rows.Add(drTempKeyLocal)
                    _tempDataTable.AcceptChanges()

                    ' As for source 1, the dummy row makes CopyToDataTable take the all-text
                    ' schema and keeps the sequence from being empty.
                    dtWorkingTable = _tempDataTable.AsEnumerable.Concat(_CompareSettings.DataTable2.AsEnumerable).CopyToDataTable

                    dtWorkingTable.TableName = _CompareSettings.DataTable2.TableName

                    '///////////////////////////////////
                    '// Delete the Initial Key Values //
                    '///////////////////////////////////

                    dtWorkingTable.Rows(0).Delete()
                    dtWorkingTable.AcceptChanges()

                    '//////////////////////////////////////////////////////////////////////////////////////////
                    '// See if Column has SQL Functions.  If so, then apply these functions to SourceTable 2 //
                    '//////////////////////////////////////////////////////////////////////////////////////////
                    If CBool(_tempDataTable.ExtendedProperties("ColumnHasSQLFunctions")) Then
                        For Each cx As DataColumn In _tempDataTable.Columns
                            If cx.ExtendedProperties.ContainsKey("SQLFunctions") Then
                                strExtendedProperty = cx.ExtendedProperties("SQLFunctions").ToString()
                                strExtendedProperty = strExtendedProperty.Replace("2000", "''")
                                blnIsNamedRule = IsNamedRule(strExtendedProperty)

                                For Each dr1 As DataRow In dtWorkingTable.Rows
                                    Try
                                        If dr1(cx.ColumnName).ToString() <> "" Then
                                            If Not blnIsNamedRule AndAlso IsNumeric(dr1(cx.ColumnName).ToString) Then
                                                dr1(cx.ColumnName) = Format(CDec(dr1(cx.ColumnName).ToString), strExtendedProperty)

                                            ElseIf Not blnIsNamedRule AndAlso IsDate(dr1(cx.ColumnName).ToString()) Then
                                                dr1(cx.ColumnName) = Format(CDate(dr1(cx.ColumnName).ToString), strExtendedProperty)

                                            ElseIf strExtendedProperty.Contains("XXXX") Then
                                                dr1(cx.ColumnName) = strExtendedProperty.Replace("XXXX", dr1(cx.ColumnName).ToString)

                                            ElseIf strExtendedProperty.ToUpper() = "UPPER" Then
                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString().ToUpper

                                            ElseIf strExtendedProperty.ToUpper() = "LOWER" Then
                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString().ToLower()

                                            ElseIf strExtendedProperty.ToUpper() = "TRIM" Then
                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString().Trim()

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("LEFT") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(5)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Substring(CInt(dataKeys(0).Trim))
                                                Else
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Substring(CInt(dataKeys(0).Trim), CInt(dataKeys(1).Trim))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper() = "REVERSE" Then
                                                dr1(cx.ColumnName) = StrReverse(dr1(cx.ColumnName).ToString)

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("REPLACE") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(8)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 1 Then
                                                    dataKeys(0) = dataKeys(0).Replace("''", "'")
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Replace(dataKeys(0), dataKeys(1))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("LPAD") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(5)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadLeft(CInt(dataKeys(0).Trim))
                                                Else
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadLeft(CInt(dataKeys(0).Trim), CChar(dataKeys(1)))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("RPAD") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(5)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadRight(CInt(dataKeys(0).Trim))
                                                Else
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.PadRight(CInt(dataKeys(0).Trim), CChar(dataKeys(1)))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("REMOVE(") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(7)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 0 Then
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Remove(CInt(dataKeys(0).Trim))
                                                Else
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Remove(CInt(dataKeys(0).Trim), CInt(dataKeys(1).Trim))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("INSERT") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(7)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 1 Then
                                                    dataKeys(1) = dataKeys(1).Replace("''", "'")
                                                    dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Insert(CInt(dataKeys(0).Trim), dataKeys(1))
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("SUBSTRING") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(10)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 4 Then
                                                    blnReturnKeyOK = True
                                                    blnKeysAreCaseSensitive = False
                                                    blnAllJoinsApplyToSourcetable = False
                                                    blnClearWhenNotFound = False
                                                    blnAllColumnsAreImportant = False

                                                    If dataKeys(0).Trim = "" Then
                                                        blnReturnKeyOK = False
                                                    Else
                                                        dataKeys(0) = dataKeys(0).Replace("''", "'")
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(1).ToUpper().Trim = c_True Then
                                                            blnKeysAreCaseSensitive = True
                                                        ElseIf dataKeys(1).ToUpper().Trim = c_False Then
                                                            blnKeysAreCaseSensitive = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(2).ToUpper().Trim = c_True Then
                                                            blnAllJoinsApplyToSourcetable = True
                                                        ElseIf dataKeys(2).ToUpper().Trim = c_False Then
                                                            blnAllJoinsApplyToSourcetable = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(3).ToUpper().Trim = c_True Then
                                                            blnClearWhenNotFound = True
                                                        ElseIf dataKeys(3).ToUpper().Trim = c_False Then
                                                            blnClearWhenNotFound = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(4).ToUpper().Trim = c_True Then
                                                            blnAllColumnsAreImportant = True
                                                        ElseIf dataKeys(4).ToUpper().Trim = c_False Then
                                                            blnAllColumnsAreImportant = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    Dim intSubstringStartingLocalLocal As Integer

                                                    If blnReturnKeyOK Then
                                                        If blnKeysAreCaseSensitive Then
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.IndexOf(dataKeys(0))
                                                        Else
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.ToUpper.IndexOf(dataKeys(0).ToUpper)
                                                        End If

                                                        If intSubstringStartingLocalLocal >= 0 Then
                                                            If Not blnAllJoinsApplyToSourcetable Then
                                                                intSubstringStartingLocalLocal = intSubstringStartingLocalLocal + dataKeys(0).Length
                                                            End If
                                                            dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Substring(intSubstringStartingLocalLocal, dr1(cx.ColumnName).ToString.Length - intSubstringStartingLocalLocal)
                                                            If blnAllColumnsAreImportant Then
                                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Trim
                                                            End If

                                                        ElseIf blnClearWhenNotFound Then
                                                            dr1(cx.ColumnName) = ""
                                                        End If
                                                    End If
                                                End If

                                            ElseIf strExtendedProperty.ToUpper().StartsWith("REMOVEAFTER") Then
                                                Dim strColSettings As String : strColSettings = strExtendedProperty.Remove(strExtendedProperty.LastIndexOf(")")).Substring(12)
                                                dataKeys = strColSettings.Split(CChar(","))

                                                If dataKeys.GetUpperBound(0) = 4 Then
                                                    blnReturnKeyOK = True
                                                    blnKeysAreCaseSensitive = False
                                                    blnAllJoinsApplyToSourcetable = False
                                                    blnClearWhenNotFound = False
                                                    blnAllColumnsAreImportant = False

                                                    If dataKeys(0).Trim = "" Then
                                                        blnReturnKeyOK = False
                                                    Else
                                                        dataKeys(0) = dataKeys(0).Replace("''", "'")
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(1).ToUpper().Trim = c_True Then
                                                            blnKeysAreCaseSensitive = True
                                                        ElseIf dataKeys(1).ToUpper().Trim = c_False Then
                                                            blnKeysAreCaseSensitive = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(2).ToUpper().Trim = c_True Then
                                                            blnAllJoinsApplyToSourcetable = True
                                                        ElseIf dataKeys(2).ToUpper().Trim = c_False Then
                                                            blnAllJoinsApplyToSourcetable = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(3).ToUpper().Trim = c_True Then
                                                            blnClearWhenNotFound = True
                                                        ElseIf dataKeys(3).ToUpper().Trim = c_False Then
                                                            blnClearWhenNotFound = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    If blnReturnKeyOK Then
                                                        If dataKeys(4).ToUpper().Trim = c_True Then
                                                            blnAllColumnsAreImportant = True
                                                        ElseIf dataKeys(4).ToUpper().Trim = c_False Then
                                                            blnAllColumnsAreImportant = False
                                                        Else
                                                            blnReturnKeyOK = False
                                                        End If
                                                    End If

                                                    Dim intSubstringStartingLocalLocal As Integer

                                                    If blnReturnKeyOK Then
                                                        If blnKeysAreCaseSensitive Then
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.IndexOf(dataKeys(0))
                                                        Else
                                                            intSubstringStartingLocalLocal = dr1(cx.ColumnName).ToString.ToUpper.IndexOf(dataKeys(0).ToUpper)
                                                        End If

                                                        If intSubstringStartingLocalLocal >= 0 Then
                                                            If blnAllJoinsApplyToSourcetable Then
                                                                intSubstringStartingLocalLocal = intSubstringStartingLocalLocal + dataKeys(0).Length
                                                            End If
                                                            dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Remove(intSubstringStartingLocalLocal)
                                                            If blnAllColumnsAreImportant Then
                                                                dr1(cx.ColumnName) = dr1(cx.ColumnName).ToString.Trim
                                                            End If

                                                        ElseIf blnClearWhenNotFound Then
                                                            dr1(cx.ColumnName) = ""
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Catch ex As Exception
                                        'If theres an error, leave the data alone  
                                        'Note some SQL Functions must be ran on the 
                                        'database server for accurate data comparison.
                                        'This includes functions such as GETDATE and
                                        'such as well as encryption, value verification functions
                                        'such as Is not null etc.
                                    End Try
                                Next

                                dtWorkingTable.AcceptChanges()
                            End If
                        Next
                    End If

                ' An unknown source number gives Nothing, which CompareData reports as a table
                ' that was not populated.
                Case Else
                    Return Nothing
            End Select
            '////////////////////////////////////////////////////////////////////
            '// Remove unimportant columns from the matrix before evaluation.  //
            '////////////////////////////////////////////////////////////////////
            For Each dcWorkingColumn In dtWorkingTable.Columns
                ' A working column survives only if some map row names it, ignoring case, under
                ' this source's column and its type is not the excluded value. Names are collected
                ' first and removed after the loop, because removing columns while For Each walks
                ' them would break the enumeration.
                blnReturnKeyOK = False
                Dim drSS As DataRow

                For Each drSS In _CompareSettings.CompareMap.DataSettings.Rows
                    If dcWorkingColumn.ColumnName.ToUpper = drSS(strSourceTable).ToString.ToUpper And Not drSS(c_ColTypeCol).ToString = c_Exclude Then
                        blnReturnKeyOK = True
                        Exit For
                    End If
                Next

                ' The column name is both item and key; a Collection counts from 1, hence the loop
                ' from 1 to Count below.
                If Not blnReturnKeyOK Then dicColumnsToRemove.Add(dcWorkingColumn.ColumnName, dcWorkingColumn.ColumnName, Nothing, Nothing)
            Next

            For intColumnIndex As Integer = 1 To dicColumnsToRemove.Count
                dtWorkingTable.Columns.Remove(dicColumnsToRemove(intColumnIndex).ToString())
            Next

            ' Moves each kept column to its place in the map order, so both sources line up column
            ' by column for the whole-row comparison, which matches values by position. Setting
            ' Sort on DefaultView changes the shared default view of DataSettings, so other
            ' readers of that view see it sorted too.
            Dim rowIndex As Integer = 0

            With _CompareSettings.CompareMap.DataSettings.DefaultView
                .Sort = c_ColOrdinalCol
                Dim drvDataLocal As DataRowView
                For Each drvDataLocal In _CompareSettings.CompareMap.DataSettings.DefaultView
                    If Not drvDataLocal.Item(c_ColTypeCol).ToString = c_Exclude Then
                        ' Columns(name) must find the mapped column in the working table; a map
                        ' row naming a column the source lacks makes this fail, and the call ends
                        ' with the PreProcessData error. With map rows for Id, Name and Amount in
                        ' that order the columns land at 0, 1 and 2, and the four added columns
                        ' later push them to 4, 5 and 6.
                        dtWorkingTable.Columns(drvDataLocal.Item(strSourceTable).ToString).SetOrdinal(rowIndex)
                        rowIndex = rowIndex + 1
                    End If
                Next
            End With
            '/////////////////////////////////////////////////////////
            '// Add key columns, if key values are not in proper    //
            '// format do not query data.                           //
            '// (Ensures room for future expansion of keys.)        //
            '/////////////////////////////////////////////////////////
            Dim dcKeyCol As New DataColumn(c_DataKeysCol, GetType(String))
            ' Receives from AddDataKeysColumn the text the key takes when every key part is an
            ' empty string: the delimiters alone.
            Dim strDataKeys As String = String.Empty

            ' The caption holds a resource name rather than a looked-up text; the same holds for
            ' the other added columns.
            dcKeyCol.Caption = "UI_Comparison_Key_Values"
            Select Case SourceTable
                Case 1
                    ' Both cases call AddDataKeysColumn the same way; the source number picks
                    ' which map column names go into the expression. The key is an expression
                    ' column, so it is computed from the row and follows later changes to the key
                    ' columns, such as the empty-to-null step below.
                    dcKeyCol.Expression = AddDataKeysColumn(SourceTable, strDataKeys, _CompareSettings.KeyDelimiter)
                Case 2
                    dcKeyCol.Expression = AddDataKeysColumn(SourceTable, strDataKeys, _CompareSettings.KeyDelimiter)
            End Select

            ' The key goes to position 0 and the three flags to 1, 2 and 3, ahead of the data
            ' columns, in both working tables.
            dtWorkingTable.Columns.Add(dcKeyCol)
            dtWorkingTable.Columns(c_DataKeysCol).SetOrdinal(0)

            Dim dcMissingKeysCol As New DataColumn(c_MissingKeysCol, GetType(Boolean))
            dcMissingKeysCol.Caption = "UI_Compare_Missing_Key"
            If Not _CompareSettings.AllowMissingKeys Then
                ' A key counts as missing when every key part is empty, leaving only the
                ' delimiters, or when any part was null, leaving §§ in it. With key columns A and
                ' B and delimiter |, A and B empty give | and match the first test, while A null
                ' and B equal to 7 give §§|7 and match the LIKE.
                dcMissingKeysCol.Expression = c_DataKeysCol & " = '" & strDataKeys & "' OR " & c_DataKeysCol & " LIKE '*" & c_TempLinkChar & c_TempLinkChar & "*'"
            Else
                ' With missing keys allowed the flag is a plain column that stays False, so no row
                ' is treated as having a missing key.
                dcMissingKeysCol.DefaultValue = False
            End If
            dtWorkingTable.Columns.Add(dcMissingKeysCol)
            dtWorkingTable.Columns(c_MissingKeysCol).SetOrdinal(1)

            Dim dcDupKeysCol As New DataColumn(c_DuplicateKeysCol, GetType(Boolean))
            dcDupKeysCol.Caption = "UI_Compare_Has_Duplicate_Key"
            ' Starts False; the grouping below sets it to True for every row that shares its key
            ' with another.
            dcDupKeysCol.DefaultValue = False
            dtWorkingTable.Columns.Add(dcDupKeysCol)
            dtWorkingTable.Columns(c_DuplicateKeysCol).SetOrdinal(2)

            Dim dc_OneToMany As New DataColumn(c_OneToManyKeysCol, GetType(Boolean))
            dc_OneToMany.Caption = "UI_Compare_One_To_Many_Key"
            ' Stays False here; CompareDataSets sets it when an unequal key is left with a single
            ' row among the one-source-only rows.
            dc_OneToMany.DefaultValue = False
            dtWorkingTable.Columns.Add(dc_OneToMany)
            dtWorkingTable.Columns(c_OneToManyKeysCol).SetOrdinal(3)

            ' Values are compared as they are, so an empty string and DBNull differ; this
            ' per-source option turns empty data cells into DBNull and so decides whether they can
            ' match.
            If (SourceTable = 1 And _CompareSettings.Source1ConvertEmptyToNull) Or (SourceTable = 2 And _CompareSettings.Source2ConvertEmptyToNull) Then
                For Each dr As DataRow In dtWorkingTable.Rows
                    For Each dc As DataColumn In dtWorkingTable.Columns
                        Select Case dc.ColumnName
                            ' The key, and the missing flag when it is an expression, cannot be
                            ' written, and the two flags are Boolean, so these are skipped;
                            ' One_To_Many_Key holds False, whose text is not empty, so it is never
                            ' changed.
                            Case c_DataKeysCol, c_MissingKeysCol, c_DuplicateKeysCol
                            Case Else
                                ' When missing keys are not allowed, a key column turned null here
                                ' makes its key part §§ and marks the row as missing.
                                If dr(dc.ColumnName).ToString() = "" Then dr(dc.ColumnName) = DBNull.Value
                        End Select
                    Next
                Next
            End If
            '/////////////////////////////////////////////////////////
            '// Get Duplicate Key Values, Check for Missing Keys    //
            '/////////////////////////////////////////////////////////

            Dim _CDT1DupDetail As IEnumerable(Of IEnumerable(Of DataRow)) =
                    From dtRow In dtWorkingTable.AsEnumerable
                    Group By DupKey = dtRow.Field(Of String)(c_DataKeysCol), MissingKey = dtRow.Field(Of Boolean)(c_MissingKeysCol) _
                    Into Group
                    Where Not MissingKey And Group.Count > 1 _
                    Select Group

            ' Groups are formed by key and missing flag, so rows whose key is missing never count
            ' as duplicates, and any key shared by two or more rows marks all of them. With keys
            ' A, A and B the two A rows are flagged and B is not.
            For Each drDuplicate As IEnumerable(Of DataRow) In _CDT1DupDetail
                For Each drItem As DataRow In drDuplicate
                    drItem.Item(c_DuplicateKeysCol) = True
                Next
                drDuplicate(0).Item(c_DuplicateKeysCol) = True
            Next
            ' Commits the flag changes so every row is unchanged when CompareDataSets reads the
            ' table.
            dtWorkingTable.AcceptChanges()

            dicColumnsToRemove = Nothing
            Return dtWorkingTable

        Catch ex As Exception
            ' Wraps the failure with the PreProcessData text; CompareData wraps it again.
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_PreProcessData_Failure") & Chr(32) & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the expression for the key column from the mapped columns.
    ''' </summary>
    ''' <param name="SourceTable"></param>
    ''' <param name="strDataKeys"></param>
    ''' <param name="strKeyDelimiterLocal"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddDataKeysColumn(ByVal SourceTable As Integer, ByRef strDataKeys As String, _
                Optional _
                ByVal strKeyDelimiterLocal As String = "") As String

        ' Returns a DataColumn expression that joins the key columns of one source and, through
        ' strDataKeys, the text that expression gives when every key part is empty. Each part is
        ' converted to text, ISNULL replaces a null part by §§, and parts are joined with the
        ' delimiter as a quoted literal.
        Dim drvXptRows As DataView
        Dim strTextKey As String
        Dim strXptColumn As String = String.Empty
        strTextKey = String.Empty

        Try
            drvXptRows = New DataView
            With drvXptRows
                ' A separate DataView over the map, so the filter and sort set here leave
                ' DataSettings.DefaultView as it is.
                .Table = _CompareSettings.CompareMap.DataSettings
                .AllowDelete = True
                .AllowEdit = True
                .AllowNew = True
                ' Only the map rows flagged as key columns are taken, in c_ColOrdinalCol order, so
                ' both sources build their keys from the same columns in the same order.
                .RowFilter = c_ColTypeCol & " = '" & CompareMap.MAPPED_YES & "'"
                ' CurrentRows leaves out map rows that have been deleted but not yet accepted.
                .RowStateFilter = DataViewRowState.CurrentRows
                .Sort = c_ColOrdinalCol
            End With

            Dim drData As DataRowView

            For Each drData In drvXptRows
                Select Case SourceTable
                    Case 1
                        ' For column ID and delimiter | this appends ISNULL(CONVERT([ID],
                        ' 'System.String'), '§§' ) followed by a space, a plus, the quoted
                        ' delimiter, another plus and spaces; the name goes in square brackets so
                        ' column names with spaces work in the expression.
                        strXptColumn = strXptColumn & "ISNULL(CONVERT([" & drData.Item(c_Source1Col).ToString & "], 'System.String')," & Chr(32) & "'" & c_TempLinkChar & c_TempLinkChar & "'" & Chr(32) & ")" & Chr(32) & "+ " & Chr(39) & strKeyDelimiterLocal & Chr(39) & " + " & Chr(32)

                    Case 2
                        strXptColumn = strXptColumn & "ISNULL(CONVERT([" & drData.Item(c_Source2Col).ToString & "], 'System.String')," & Chr(32) & "'" & c_TempLinkChar & c_TempLinkChar & "'" & Chr(32) & ")" & Chr(32) & "+ " & Chr(39) & strKeyDelimiterLocal & Chr(39) & " + " & Chr(32)
                End Select
                ' One delimiter per key column, so after the trim below strTextKey holds one
                ' delimiter fewer than there are key columns.
                strTextKey = strTextKey & strKeyDelimiterLocal
            Next
            '//////////////////////////////////////////////
            '// Check to make sure the Key is populated //
            '//////////////////////////////////////////////
            If strXptColumn <> "" Then
                ' Cuts the trailing joiner: after each part's closing parenthesis come 9 fixed
                ' characters plus the delimiter. For key columns ID and Code with delimiter | the
                ' expression becomes ISNULL(CONVERT([ID], 'System.String'), '§§' ) + '|' +
                ' ISNULL(CONVERT([Code], 'System.String'), '§§' ), and strTextKey becomes a single
                ' |.
                strXptColumn = strXptColumn.Substring(0, strXptColumn.Length - 9 - strKeyDelimiterLocal.Length)
                strTextKey = strTextKey.Substring(0, strTextKey.Length - strKeyDelimiterLocal.Length)
            Else
                ' With no map row of the key type there is nothing to pair rows by, so the run
                ' stops with the no-key error.
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_No_Key_Defined"))
            End If

            '/////////////////////////////////////
            '// Return the concatenated Columns //
            '/////////////////////////////////////

            strDataKeys = strTextKey
            Return strXptColumn

        Catch ex As Exception
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_AddDataKeysColumn_Failed") & Chr(32) & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds a delimited list of the mapped column names of a source table.
    ''' </summary>
    ''' <param name="SourceTable"></param>
    ''' <param name="strSourceCols1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AppendCompTextData(ByVal SourceTable As Integer, ByVal strSourceCols1 As String, _
            ByRef _
            CompareDataset As CDataTable) As String

        ' Builds a comma-separated list of one source's column names from the map rows whose
        ' Source_Table_Name value equals strSourceCols1, in map order, each wrapped in the data
        ' source's left and right delimiters: with [ and ] and columns A and B the result is [A],
        ' [B].
        Dim drvXptRows As DataView
        Dim strXptColumn As String = String.Empty

        Try
            drvXptRows = New DataView
            With drvXptRows
                .Table = _CompareSettings.CompareMap.DataSettings
                .AllowDelete = True
                .AllowEdit = True
                .AllowNew = True
                ' The compared value is placed between single quotes as it stands.
                .RowFilter = c_SourceCol & " = " & Chr(39) & strSourceCols1 & Chr(39)
                .RowStateFilter = DataViewRowState.CurrentRows
                .Sort = c_ColOrdinalCol
            End With

            Dim drData As DataRowView

            For Each drData In drvXptRows
                Select Case SourceTable
                    Case 1
                        strXptColumn = strXptColumn & CompareDataset.LeftDelimiter & drData.Item(c_Source1Col).ToString & CompareDataset.RightDelimiter & ", "

                    Case 2
                        strXptColumn = strXptColumn & CompareDataset.LeftDelimiter & drData.Item(c_Source2Col).ToString & CompareDataset.RightDelimiter & ", "
                End Select
            Next

            If strXptColumn <> "" Then
                ' Drops the final comma and space; an empty list ends with the same no-key error
                ' as AddDataKeysColumn.
                strXptColumn = strXptColumn.Substring(0, strXptColumn.Length - 2)
            Else
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_No_Key_Defined"))
            End If

            '/////////////////////////////////////
            '// Return the concatenated Columns //
            '/////////////////////////////////////

            Return strXptColumn

        Catch ex As Exception
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_AddDataKeysColumn_Failed") & Chr(32) & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Compares the two preprocessed data tables and builds the result table.
    ''' </summary>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Function CompareDataSets(ByRef Callback As CompareStatus, Optional ByVal StartingPercentage As Integer = 0, Optional ByVal EndingPercentage As Integer = 100) As Boolean
        '///////////////////////
        '// Local Declaration //
        '///////////////////////
        Dim HasCallbackLocal As Boolean = False
        ' Compares the two working tables stored on CompareResults by whole-row value equality.
        ' Rows in both become Equal with source Both; rows in only one become Source1Only or
        ' Source2Only, and when both sides have such rows, those whose key exists on the other
        ' side become Unequal. Rows with missing or duplicate keys, and unequal keys left with one
        ' row, become Error. The result is filtered to the requested kinds and counted; a callback
        ' returning True stops it with False.
        Dim blnHasEquals As Boolean
        Dim blnHasSource1Only As Boolean = False
        Dim blnHasSource2Only As Boolean = False
        blnHasEquals = False

        Dim intIntermediatePercent As Integer
        Dim intIntermediateRangeTotal As Integer
        Dim intPercentIncrement As Integer

        Dim source1OnlyRows As IEnumerable(Of DataRow)
        Dim source2OnlyRows As IEnumerable(Of DataRow)
        Dim EqualData As IEnumerable(Of DataRow)
        Dim dsWorkingRows As IEnumerable(Of DataRow)
        Dim dsDetailObjects1 As IEnumerable(Of DataRow)
        Dim strIntermediatePercentMessage As String

        Dim dtEqualRows As DataTable
        Dim dtResults As DataTable
        Dim dtSource1OnlyRows As DataTable = Nothing
        Dim dtSource2OnlyRows As DataTable = Nothing
        dtEqualRows = Nothing
        dtResults = Nothing
        source1OnlyRows = Nothing
        source2OnlyRows = Nothing
        dsDetailObjects1 = Nothing
        EqualData = Nothing
        dsWorkingRows = Nothing

        ' Labels of the requested result kinds; the final filter keeps only rows whose
        ' Compare_Results text is in this list.
        Dim reportedResults As New List(Of String)
        strIntermediatePercentMessage = ""

        Dim dtTempDataTable As DataTable
        Dim dcStatusColumnLocal As DataColumn
        Dim drInitialRowLocal As DataRow
        Dim OneToManyGroups As IEnumerable(Of IEnumerable(Of DataRow))
        Dim KeysInBothSources As IEnumerable(Of String)

        Try
            If Not Callback Is Nothing Then
                HasCallbackLocal = True
            End If

            intIntermediateRangeTotal = EndingPercentage - StartingPercentage

            '/////////////////////////////////////////////////////////
            '// Check to make sure everything is properly hooked up //
            '/////////////////////////////////////////////////////////
            If CompareResults.DataTable1 Is Nothing Or CompareResults.DataTable2 Is Nothing Then
                ' DataTable1 and DataTable2 on CompareResults are the preprocessed tables set by
                ' CompareData; calling this method on its own needs them set first.
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_OrginalDataTables_Not_Archived"))
            End If

            If CompareSettings Is Nothing Then
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareSettings_NotInitialized"))
            End If

            intPercentIncrement = 1

            ' With one step the percent lands at the end of the range: for CompareData's 60 to 95,
            ' CInt(1 * 35) + 60 gives 95, so every report here shows 95 as total progress and only
            ' the item percent moves from 10 to 100.
            intIntermediatePercent = CInt((1 / intPercentIncrement) * intIntermediateRangeTotal) + StartingPercentage

            If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 10, -1, -1, ResourceManager.GetString("UI_Compare_Found_Differences_At_Source") & CompareResults.CompareLabel, "") Then Return False

            '///////////////////////////////////////////////////
            '// Set the comparison flags based on user input //
            ' /////////////////////////////////////////////////
            If CompareSettings.ReportSource1Only Then reportedResults.Add(ResourceManager.GetString("UI_Compare_Result_Source1Only"))
            If CompareSettings.ReportSource2Only Then reportedResults.Add(ResourceManager.GetString("UI_Compare_Result_Source2Only"))
            If CompareSettings.ReportUnequal Then reportedResults.Add(ResourceManager.GetString("UI_Compare_Result_Unequal"))
            If CompareSettings.ReportEqual Then reportedResults.Add(ResourceManager.GetString("UI_Compare_Result_Equal"))
            If CompareSettings.ReportErrors Then reportedResults.Add(ResourceManager.GetString("UI_Compare_Result_Error"))

            ' The names and label come from the settings' tables; the working copies were given
            ' the same names in PreProcessData.
            CompareResults.NameSource1 = _CompareSettings.DataTable1.TableName
            CompareResults.NameSource2 = _CompareSettings.DataTable2.TableName
            CompareResults.CompareLabel = _CompareSettings.DataTable1.TableName & Chr(32) & ResourceManager.GetString("UI_Compare_Items_With") & Chr(32) & _CompareSettings.DataTable2.TableName

            blnHasEquals = False
            '////////////////////////
            '// Does it have equal //
            '////////////////////////
            If CompareSettings.ReportEqual Or CompareSettings.ReportErrors Then
                ' Equal rows are needed for Error reports as well, because an equal row with a
                ' duplicate or missing key is relabelled Error below.
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 20, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Equals_Data_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                dtTempDataTable = Nothing
                If CompareSettings.CompareDirection1To2 Then
                    ' DataRowComparer.Default compares every column value by position, the key and
                    ' flags included, so a row flagged as duplicate in one source cannot equal an
                    ' unflagged row in the other. Intersect returns distinct rows from the first
                    ' table, so with CompareDirection1To2 the equal rows come from DataTable2, and
                    ' identical rows inside a source appear once.
                    EqualData = CompareResults.DataTable2.AsEnumerable.Intersect(CompareResults.DataTable1.AsEnumerable, DataRowComparer.Default)
                Else
                    EqualData = CompareResults.DataTable1.AsEnumerable.Intersect(CompareResults.DataTable2.AsEnumerable, DataRowComparer.Default)
                End If
                ' Count runs the query here; copying the rows below runs it again.
                If EqualData.Count > 0 Then blnHasEquals = True
            End If

            '//////////////////////////////////////////////////////////////////////////////
            '// Get the rows only in source 1 and the rows only in source 2.             //
            '//////////////////////////////////////////////////////////////////////////////
            If CompareSettings.ReportSource1Only Or CompareSettings.ReportSource2Only Or CompareSettings.ReportUnequal Or CompareSettings.ReportErrors Then
                ' Unequal and Error results are derived from rows found in only one source, so any
                ' of these four settings runs both Except queries.
                blnHasSource1Only = False
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 30, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Unequals_Data_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False
                ' Except gives the distinct source 1 rows with no value-equal row in source 2, so
                ' a row that differs in any single column, flags included, lands here and its
                ' counterpart lands in source2OnlyRows.
                source1OnlyRows = CompareResults.DataTable1.AsEnumerable.Except(CompareResults.DataTable2.AsEnumerable, DataRowComparer.Default)

                If source1OnlyRows.Count > 0 Then
                    blnHasSource1Only = True
                End If

                blnHasSource2Only = False
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 40, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Missing_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False
                source2OnlyRows = CompareResults.DataTable2.AsEnumerable.Except(CompareResults.DataTable1.AsEnumerable, DataRowComparer.Default)

                If source2OnlyRows.Count > 0 Then
                    blnHasSource2Only = True
                End If
            End If

            '/////////////////////////////////////////////////////////////////////////////////
            '// Sort the tables appropriately to make viewing the data more natural.        //
            '/////////////////////////////////////////////////////////////////////////////////
            If blnHasEquals Then
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 60, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                ' Sorted by key text; copying is possible because blnHasEquals means at least one
                ' row. The copy takes the first row's table as its schema, so with
                ' CompareDirection1To2 the columns carry DataTable2's names.
                dtEqualRows = (From c2 In EqualData Order By c2.Field(Of String)(c_DataKeysCol)).CopyToDataTable

                dtEqualRows.TableName = c_EqualResults

                'Add the Source Column Key
                dcStatusColumnLocal = New DataColumn(c_CompareResultsCol, GetType(String))
                dcStatusColumnLocal.Caption = "UI_Compare_Result"
                ' A new column with a DefaultValue is filled with that value in every existing
                ' row, which labels all rows Equal at once.
                dcStatusColumnLocal.DefaultValue = ResourceManager.GetString("UI_Compare_Result_Equal")
                dtEqualRows.Columns.Add(dcStatusColumnLocal)
                ' Compare_Results goes to 1 and then Source_Table_Name at 1 pushes it to 2, giving
                ' key, source, result, the three flags and the data; the one-source tables below
                ' get the same order, so their rows line up by position when concatenated and
                ' copied.
                dtEqualRows.Columns(c_CompareResultsCol).SetOrdinal(1)

                dcStatusColumnLocal = New DataColumn(c_SourceCol, GetType(String))
                dcStatusColumnLocal.Caption = "UI_Source"
                dcStatusColumnLocal.DefaultValue = ResourceManager.GetString("UI_Compare_Results_Both")
                dtEqualRows.Columns.Add(dcStatusColumnLocal)
                dtEqualRows.Columns(c_SourceCol).SetOrdinal(1)

                ' Rows with a missing or duplicate key are relabelled Error.
                dsWorkingRows = From dr In dtEqualRows.AsEnumerable
                                Where dr.Field(Of Boolean)(c_DuplicateKeysCol) Or dr.Field(Of Boolean)(c_MissingKeysCol)
                                Select dr

                For Each drError As DataRow In dsWorkingRows
                    drError(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")
                Next
            End If

            If blnHasSource1Only Then
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 70, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                ' Same steps as for the equal rows: sort by key, label, then relabel key problems
                ' as Error. These rows keep DataTable1's column names and get the source 1 label.
                dtSource1OnlyRows = (From c3 In source1OnlyRows Order By c3.Field(Of String)(c_DataKeysCol)).CopyToDataTable

                dtSource1OnlyRows.TableName = c_Source1OnlyResults

                ' Add the Source Column Key
                dcStatusColumnLocal = New DataColumn(c_CompareResultsCol, GetType(String))
                dcStatusColumnLocal.Caption = "UI_Compare_Result"
                dcStatusColumnLocal.DefaultValue = ResourceManager.GetString("UI_Compare_Result_Source1Only")
                dtSource1OnlyRows.Columns.Add(dcStatusColumnLocal)
                dtSource1OnlyRows.Columns(c_CompareResultsCol).SetOrdinal(1)

                dcStatusColumnLocal = New DataColumn(c_SourceCol, GetType(String))
                dcStatusColumnLocal.Caption = "UI_Source"
                dcStatusColumnLocal.DefaultValue = ResourceManager.GetString("UI_Compare_Results_Source1")
                dtSource1OnlyRows.Columns.Add(dcStatusColumnLocal)
                dtSource1OnlyRows.Columns(c_SourceCol).SetOrdinal(1)

                dsWorkingRows = From dr In dtSource1OnlyRows.AsEnumerable
                                Where dr.Field(Of Boolean)(c_DuplicateKeysCol) Or dr.Field(Of Boolean)(c_MissingKeysCol)
                                Select dr

                For Each drError As DataRow In dsWorkingRows
                    drError(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")
                Next
            End If

            If blnHasSource2Only Then
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 75, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                ' Source 2 rows get their own labels at the same column positions.
                dtSource2OnlyRows = (From c4 In source2OnlyRows Order By c4.Field(Of String)(c_DataKeysCol)).CopyToDataTable

                dtSource2OnlyRows.TableName = c_Source2OnlyResults

                ' Add the Source Column Key
                dcStatusColumnLocal = New DataColumn(c_CompareResultsCol, GetType(String))
                dcStatusColumnLocal.Caption = "UI_Compare_Result"
                dcStatusColumnLocal.DefaultValue = ResourceManager.GetString("UI_Compare_Result_Source2Only")
                dtSource2OnlyRows.Columns.Add(dcStatusColumnLocal)
                dtSource2OnlyRows.Columns(c_CompareResultsCol).SetOrdinal(1)

                dcStatusColumnLocal = New DataColumn(c_SourceCol, GetType(String))
                dcStatusColumnLocal.Caption = "UI_Source"
                dcStatusColumnLocal.DefaultValue = ResourceManager.GetString("UI_Compare_Results_Source2")
                dtSource2OnlyRows.Columns.Add(dcStatusColumnLocal)
                dtSource2OnlyRows.Columns(c_SourceCol).SetOrdinal(1)

                dsWorkingRows = From dr In dtSource2OnlyRows.AsEnumerable
                                Where dr.Field(Of Boolean)(c_DuplicateKeysCol) Or dr.Field(Of Boolean)(c_MissingKeysCol)
                                Select dr

                For Each drError As DataRow In dsWorkingRows
                    drError(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")
                Next
            End If

            'Join these data sets into the data grid
            dtResults = Nothing

            ' Only when both sides have rows of their own can a key be unequal; with one side
            ' alone each such row keeps its one-source label or Error.
            If blnHasSource1Only And blnHasSource2Only Then
                If CompareSettings.CompareDirection1To2 Then
                    ' Concat keeps the original rows, so the labels written below land in
                    ' dtSource1OnlyRows and dtSource2OnlyRows themselves. The direction only decides
                    ' which source's rows come first.
                    dsDetailObjects1 = dtSource2OnlyRows.AsEnumerable.Concat(dtSource1OnlyRows.AsEnumerable)
                Else
                    dsDetailObjects1 = dtSource1OnlyRows.AsEnumerable.Concat(dtSource2OnlyRows.AsEnumerable)
                End If

                '///////////////////////////////////////////////////////////
                '//  Rows whose key exists in both sources are unequal.   //
                '///////////////////////////////////////////////////////////
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 80, -1, -1, ResourceManager.GetString("UI_Compare_Checking_One_To_Many") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                ' Keys, missing ones excluded, that occur among the source 1 only rows and among
                ' the source 2 only rows; Intersect and Distinct leave each key once, so the join
                ' below matches each row at most once.
                KeysInBothSources = (From d1 In source1OnlyRows
                                     Where Not d1.Field(Of Boolean)(c_MissingKeysCol)
                                     Select d1.Field(Of String)(c_DataKeysCol)).Intersect(
                                     From d2 In source2OnlyRows
                                     Where Not d2.Field(Of Boolean)(c_MissingKeysCol)
                                     Select d2.Field(Of String)(c_DataKeysCol)).Distinct

                ' Rows already labelled Error keep that label; every other row whose key is in the
                ' list becomes Unequal. Key 7 with Name Ann in source 1 and Name Anne in source 2
                ' makes both rows Unequal, one per source.
                dsWorkingRows = From dr In dsDetailObjects1
                                Where Not dr.Field(Of String)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")
                                Join strKey In KeysInBothSources On dr.Field(Of String)(c_DataKeysCol) Equals strKey.ToString
                                Select dr

                For Each drUnequal As DataRow In dsWorkingRows
                    drUnequal(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Unequal")
                Next

                '///////////////////////////////////////////////////////////
                '//  Unequal keys found only once are one to many keys.   //
                '///////////////////////////////////////////////////////////
                OneToManyGroups = From dr In dsDetailObjects1
                                  Group By Solo = dr.Field(Of String)(c_DataKeysCol), KeyResults = dr.Field(Of String)(c_CompareResultsCol), OneToMany = dr.Field(Of Boolean)(c_OneToManyKeysCol) _
                                  Into Group
                                  Where KeyResults = ResourceManager.GetString("UI_Compare_Result_Unequal") And Group.Count = 1 _
                                  Select Group

                ' An Unequal group of one row means every other row of its key is an Error. Key 7
                ' once in source 1 and twice in source 2 gives two duplicate-flagged Error rows in
                ' source 2, so the single source 1 row becomes an Error with One_To_Many_Key set.
                For Each drOneToManyGroup As IEnumerable(Of DataRow) In OneToManyGroups
                    For Each drItem As DataRow In drOneToManyGroup
                        drItem(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")
                        drItem(c_OneToManyKeysCol) = True
                    Next
                    drOneToManyGroup(0)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")
                    drOneToManyGroup(0)(c_OneToManyKeysCol) = True
                Next

                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 90, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                ' The combined rows, labels included, are copied into a new table whose schema is
                ' the first row's table: source 2's when CompareDirection1To2 is set, otherwise
                ' source 1's. Copying is possible because both sides have rows.
                dtResults = dsDetailObjects1.CopyToDataTable
                ' Keeps only the requested kinds; the count is tested before copying because
                ' CopyToDataTable rejects an empty sequence.
                dsWorkingRows = From dr In dtResults.AsEnumerable
                                Where reportedResults.Contains(dr.Field(Of String)(c_CompareResultsCol))
                                Select dr

                If blnHasEquals Then
                    ' Equal rows come first, so the equal table's column names head the result.
                    dtResults = dtEqualRows.AsEnumerable.Concat(dsWorkingRows).CopyToDataTable
                ElseIf dsWorkingRows.Count > 0 Then
                    dtResults = dsWorkingRows.CopyToDataTable
                Else
                    dtResults = Nothing
                End If

            ElseIf blnHasSource1Only Then
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 90, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                If blnHasEquals Then
                    ' Without source 2 rows no key can be unequal, so source 1 rows keep their
                    ' Source1Only or Error labels.
                    dtResults = dtEqualRows.AsEnumerable.Concat(dtSource1OnlyRows.AsEnumerable).CopyToDataTable
                ElseIf CompareSettings.CompareDirection1To2 Then
                    ' With no equal rows the result still gets DataTable2's schema: a clone with
                    ' the result and source columns at the same positions, a dummy row marked Init
                    ' so CopyToDataTable takes this schema, then the source 1 rows loaded by
                    ' position, so their values appear under DataTable2's column names. The dummy
                    ' row is then deleted and accepted away.
                    dtResults = CompareResults.DataTable2.Clone
                    dcStatusColumnLocal = New DataColumn(c_CompareResultsCol, GetType(String))
                    dcStatusColumnLocal.Caption = "Compare Result"
                    dtResults.Columns.Add(dcStatusColumnLocal)
                    dtResults.Columns(c_CompareResultsCol).SetOrdinal(1)
                    dtResults.Columns.Add(New DataColumn(c_SourceCol, GetType(String)))
                    dtResults.Columns(c_SourceCol).SetOrdinal(1)
                    drInitialRowLocal = dtResults.NewRow
                    drInitialRowLocal(c_CompareResultsCol) = "Init"
                    dtResults.Rows.Add(drInitialRowLocal)
                    dtResults.AcceptChanges()
                    dtResults = dtResults.AsEnumerable.Concat(dtSource1OnlyRows.AsEnumerable).CopyToDataTable
                    dtResults.Rows(0).Delete()
                    dtResults.AcceptChanges()
                Else
                    ' In the other direction the source 1 table is used as it is, with
                    ' DataTable1's column names.
                    dtResults = dtSource1OnlyRows
                End If

            ElseIf blnHasSource2Only Then
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 90, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False

                If blnHasEquals Then
                    dtResults = dtEqualRows.AsEnumerable.Concat(dtSource2OnlyRows.AsEnumerable).CopyToDataTable
                ElseIf CompareSettings.CompareDirection1To2 Then
                    ' Source 2 rows already carry DataTable2's names, so the table is used as it
                    ' is; the other direction below gives them DataTable1's schema the same way as
                    ' for source 1.
                    dtResults = dtSource2OnlyRows
                Else
                    dtResults = CompareResults.DataTable1.Clone
                    dcStatusColumnLocal = New DataColumn(c_CompareResultsCol, GetType(String))
                    dcStatusColumnLocal.Caption = "Compare Result"
                    dtResults.Columns.Add(dcStatusColumnLocal)
                    dtResults.Columns(c_CompareResultsCol).SetOrdinal(1)
                    dtResults.Columns.Add(New DataColumn(c_SourceCol, GetType(String)))
                    dtResults.Columns(c_SourceCol).SetOrdinal(1)
                    drInitialRowLocal = dtResults.NewRow
                    drInitialRowLocal(c_CompareResultsCol) = "Init"
                    dtResults.Rows.Add(drInitialRowLocal)
                    dtResults.AcceptChanges()
                    dtResults = dtResults.AsEnumerable.Concat(dtSource2OnlyRows.AsEnumerable).CopyToDataTable
                    dtResults.Rows(0).Delete()
                    dtResults.AcceptChanges()
                End If

            ElseIf blnHasEquals Then
                If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 90, -1, -1, ResourceManager.GetString("UI_Compare_Getting_Items_At_Source") & Chr(32) & CompareResults.CompareLabel, "") Then Return False
                dtResults = dtEqualRows
            End If

            '/////////////////////////////////////////////////////////
            '// Keep only the compare results the user asked for.   //
            '/////////////////////////////////////////////////////////
            If dtResults IsNot Nothing Then
                ' Final filter for every branch: unrequested kinds are dropped, so an Error row is
                ' kept only when errors were requested.
                dsWorkingRows = From dr In dtResults.AsEnumerable
                                Where reportedResults.Contains(dr.Field(Of String)(c_CompareResultsCol))
                                Select dr

                If dsWorkingRows.Count > 0 Then
                    dtResults = dsWorkingRows.CopyToDataTable
                Else
                    ' Nothing matched: the rows are cleared instead of copied because
                    ' CopyToDataTable rejects an empty sequence, and the empty table becomes
                    ' Nothing below.
                    dtResults.Rows.Clear()
                    dtResults.AcceptChanges()
                End If

                If dtResults.Rows.Count > 0 Then
                    dtResults.TableName = "Results"
                Else
                    ' An empty result becomes Nothing, which sets HasDataResults to False and
                    ' leaves Results and all counts as they were.
                    dtResults = Nothing
                End If
            End If

            '/////////////////////////////
            '// Count the result types  //
            '/////////////////////////////
            If dtResults IsNot Nothing Then
                CompareResults.HasDataResults = True

                If _CompareSettings.ReportEqual Then
                    CompareResults.EqualCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Equal")).Count
                Else
                    ' -1 means the kind was not requested; CompareSummary adds a row only for
                    ' counts above -1.
                    CompareResults.EqualCount = -1
                End If

                If _CompareSettings.ReportSource1Only Then
                    CompareResults.Source1OnlyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Source1Only")).Count
                Else
                    CompareResults.Source1OnlyCount = -1
                End If

                If _CompareSettings.ReportSource2Only Then
                    CompareResults.Source2OnlyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Source2Only")).Count
                Else
                    CompareResults.Source2OnlyCount = -1
                End If

                If _CompareSettings.ReportUnequal Then
                    ' Each unequal key has one row per source, so the row count is halved with
                    ' integer division: six Unequal rows give 3, and an odd count rounds down.
                    CompareResults.UnequalCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Unequal")).Count \ 2
                Else
                    CompareResults.UnequalCount = -1
                End If

                If _CompareSettings.ReportErrors Then
                    CompareResults.ErrorCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_CompareResultsCol) = ResourceManager.GetString("UI_Compare_Result_Error")).Count
                    ' Missing, duplicate and one-to-many counts go by each row's Source label:
                    ' equal rows are Both, one-source rows Source1 or Source2. They count rows of
                    ' the filtered result, so they follow the same report settings.
                    CompareResults.Source1MissingKeyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Source1") And dr.Field(Of Boolean)(c_MissingKeysCol)).Count
                    CompareResults.Source1DuplicateKeyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Source1") And dr.Field(Of Boolean)(c_DuplicateKeysCol)).Count
                    CompareResults.Source1OneToManyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Source1") And dr.Field(Of Boolean)(c_OneToManyKeysCol)).Count
                    CompareResults.Source2MissingKeyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Source2") And dr.Field(Of Boolean)(c_MissingKeysCol)).Count
                    CompareResults.Source2DuplicateKeyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Source2") And dr.Field(Of Boolean)(c_DuplicateKeysCol)).Count
                    CompareResults.Source2OneToManyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Source2") And dr.Field(Of Boolean)(c_OneToManyKeysCol)).Count
                    CompareResults.BothMissingKeyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Both") And dr.Field(Of Boolean)(c_MissingKeysCol)).Count
                    CompareResults.BothDuplicateKeyCount = (From dr In dtResults.AsEnumerable Where dr.Field(Of String)(c_SourceCol) = ResourceManager.GetString("UI_Compare_Results_Both") And dr.Field(Of Boolean)(c_DuplicateKeysCol)).Count
                Else
                    CompareResults.ErrorCount = -1
                    CompareResults.Source1MissingKeyCount = -1
                    CompareResults.Source1DuplicateKeyCount = -1
                    CompareResults.Source1OneToManyCount = -1
                    CompareResults.Source2MissingKeyCount = -1
                    CompareResults.Source2DuplicateKeyCount = -1
                    CompareResults.Source2OneToManyCount = -1
                    CompareResults.BothMissingKeyCount = -1
                    CompareResults.BothDuplicateKeyCount = -1
                End If

                ' Results is set only when some row survived the filter.
                CompareResults.Results = dtResults
            Else
                CompareResults.HasDataResults = False
            End If

            ' Returning True from this last report makes the method return False, although the
            ' results above are already stored.
            If HasCallbackLocal Then If Callback.Invoke(intIntermediatePercent, 100, -1, -1, ResourceManager.GetString("UI_Compare_Found_Differences_At_Source") & Chr(32) & CompareResults.CompareLabel, ResourceManager.GetString("UI_Compare_Finished_Comparing") & Chr(32) & CompareResults.CompareLabel & ResourceManager.GetString("UI_Compare_Finished_Suffix")) Then Return False

            ' Marks the labels and flags written above as accepted, so the result rows carry no
            ' pending changes.
            If CompareResults.Results IsNot Nothing Then CompareResults.Results.AcceptChanges()

            Return True

        Catch ex As Exception
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareDataSets_Failed") & Chr(32) & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Counts the numbers of Compare Types, good for paging the data from
    ''' the results tab as necessary.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareSummary() As Boolean
        '///////////////////////
        '// Local Declaration //
        '///////////////////////
        Dim hasDetailRecords As Boolean
        ' Builds a two-column table from the counts CompareDataSets set on CompareResults: one row
        ' per count above -1 in the order equal, source 1 only, source 2 only, unequal, errors,
        ' then a match row when no count row was added, then the two source row counts when above
        ' -1. When CompareDataSets produced no results it set no counts, and this method reads
        ' whatever the results object holds.
        Dim drSummaryRow As DataRow
        Dim dtSummaryDataTableLocal As DataTable = Nothing
        hasDetailRecords = False

        Try
            '/////////////////////////////////////////////////////////
            '// Check to make sure everything is properly hooked up //
            '/////////////////////////////////////////////////////////

            If CompareSettings Is Nothing Then
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareSettings_NotInitialized"))
            End If
            dtSummaryDataTableLocal = New DataTable(c_Summary)

            With dtSummaryDataTableLocal
                Dim dcColumnLocal As DataColumn
                dcColumnLocal = New DataColumn(c_DescriptionKey, GetType(String))
                .Columns.Add(dcColumnLocal)
                dcColumnLocal = New DataColumn(c_ValueKey, GetType(Integer))
                .Columns.Add(dcColumnLocal)
            End With

            With dtSummaryDataTableLocal
                '////////////////////////////////
                '// Count the Number of Equals //
                '////////////////////////////////
                If CompareResults.EqualCount > -1 Then
                    ' Index 0 is the Description column and index 1 the Value column.
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Result_Equal")
                    drSummaryRow(1) = CompareResults.EqualCount
                    .Rows.Add(drSummaryRow)
                    hasDetailRecords = True
                End If

                '/////////////////////////////////////
                '// Count # of Records only Soc #1  //
                '/////////////////////////////////////
                If CompareResults.Source1OnlyCount > -1 Then
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Result_Source1Only")
                    drSummaryRow(1) = CompareResults.Source1OnlyCount
                    .Rows.Add(drSummaryRow)
                    hasDetailRecords = True
                End If

                '///////////////////////////////////////
                '// Count # of Records only Soc #2    //
                '///////////////////////////////////////
                If CompareResults.Source2OnlyCount > -1 Then
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Result_Source2Only")
                    drSummaryRow(1) = CompareResults.Source2OnlyCount
                    .Rows.Add(drSummaryRow)
                    hasDetailRecords = True
                End If

                '///////////////////////////////////////
                '// Count # of records unequal        //
                '///////////////////////////////////////
                If CompareResults.UnequalCount > -1 Then
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Result_Unequal")
                    drSummaryRow(1) = CompareResults.UnequalCount
                    .Rows.Add(drSummaryRow)
                    hasDetailRecords = True
                End If

                '///////////////////////////////////////
                '// Count # of records with errors    //
                '///////////////////////////////////////
                If CompareResults.ErrorCount > -1 Then
                    drSummaryRow = .NewRow
                    ' Errors use their own summary label here, not the Error result label.
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Results_Records_With_Errors")
                    drSummaryRow(1) = CompareResults.ErrorCount
                    .Rows.Add(drSummaryRow)
                    hasDetailRecords = True
                End If

                '////////////////////////////////////////////////
                '// When there are no detail records the data  //
                '// sources match.                             //
                '////////////////////////////////////////////////
                If Not hasDetailRecords Then
                    ' hasDetailRecords is set by any count above -1, a count of 0 included, so
                    ' DataSourcesMatch is True only when no count row was added at all. The match
                    ' row has a label and no Value, which stays DBNull.
                    CompareResults.DataSourcesMatch = True
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Results_Equal")
                    .Rows.Add(drSummaryRow)
                Else
                    CompareResults.DataSourcesMatch = False
                End If

                '/////////////////////////////
                '// Get total # of rows at 1//
                '/////////////////////////////
                If CompareResults.Source1RowCount > -1 Then
                    ' Nothing in this class writes Source1RowCount or Source2RowCount; these rows
                    ' appear when the results object holds values above -1.
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Results_Source1")
                    drSummaryRow(1) = CompareResults.Source1RowCount
                    .Rows.Add(drSummaryRow)
                End If

                '/////////////////////////////
                '// Get total # of rows at 2//
                '/////////////////////////////
                If CompareResults.Source2RowCount > -1 Then
                    drSummaryRow = .NewRow
                    drSummaryRow(0) = ResourceManager.GetString("UI_Compare_Results_Source2")
                    drSummaryRow(1) = CompareResults.Source2RowCount
                    .Rows.Add(drSummaryRow)
                End If

                .AcceptChanges()
            End With

            CompareResults.Summary = dtSummaryDataTableLocal

            Return True

        Catch ex As Exception
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareSummary_Failed") & Chr(32) & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Get the results of the comparison expanded to show
    ''' each field of the equal and the one-source-only rows.
    ''' </summary>
    ''' <returns>Boolean = True if successful</returns>
    ''' <remarks></remarks>
    Public Function HierarchicalResults(ByRef Callback As CompareStatus, Optional ByVal StartingPercentage As Integer = 0, Optional ByVal EndingPercentage As Integer = 100) As Boolean
        '///////////////////////
        '// Local Declaration //
        '///////////////////////
        Dim HasCallbackLocal As Boolean = False
        ' Expands the stored Results table into one row per result row and column, for Equal,
        ' Source1Only and Source2Only rows; Unequal and Error rows are not expanded. It reads
        ' CompareResults.Results, so it belongs after a CompareData run that produced results.
        Dim hasDetailRecords As Boolean = False

        Dim intIntermediateRangeTotal As Integer
        Dim intPercentIncrement As Integer

        Dim drHierchRow As DataRow
        Dim dtHierchTable As DataTable = Nothing

        Dim dcColumnLocal As DataColumn
        Dim dv_TempDataView As DataView

        Try
            If Not Callback Is Nothing Then
                HasCallbackLocal = True
            End If

            intIntermediateRangeTotal = EndingPercentage - StartingPercentage
            '/////////////////////////////////////////////////////////
            '// Check to make sure everything is properly hooked up //
            '/////////////////////////////////////////////////////////
            If CompareResults.DataTable1 Is Nothing Or CompareResults.DataTable2 Is Nothing Then
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_OrginalDataTables_Not_Archived"))
            End If

            If CompareSettings Is Nothing Then
                Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_CompareSettings_NotInitialized"))
            End If

            '////////////////////////////////////////////////////////////////////////////////////
            '// Create the hierarchical data results table.
            dtHierchTable = New DataTable(c_HierarchicalData)

            ' Six text columns, filled below by index: 0 a kind text, 1 the result label, 2 the
            ' key, 3 the column name, 4 the source 1 value, 5 the source 2 value.
            With dtHierchTable
                dcColumnLocal = New DataColumn("Compare_Type", GetType(String))
                .Columns.Add(dcColumnLocal)
                dcColumnLocal = New DataColumn("Source", GetType(String))
                .Columns.Add(dcColumnLocal)
                dcColumnLocal = New DataColumn(c_DataKeyCol, GetType(String))
                .Columns.Add(dcColumnLocal)
                dcColumnLocal = New DataColumn(c_DataColCol, GetType(String))
                .Columns.Add(dcColumnLocal)
                dcColumnLocal = New DataColumn(c_Source1DataCol, GetType(String))
                .Columns.Add(dcColumnLocal)
                dcColumnLocal = New DataColumn(c_Source2DataCol, GetType(String))
                .Columns.Add(dcColumnLocal)
            End With

            intPercentIncrement = 1

            dv_TempDataView = New DataView

            With dv_TempDataView
                ' A read-only view of Results limited to current rows; its RowFilter is set three
                ' times below to walk each kind in turn.
                .Table = CompareResults.Results
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
                .RowStateFilter = DataViewRowState.CurrentRows
            End With
            '================================================================================
            dv_TempDataView.RowFilter = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Equal") & "'"

            For Each drv_Equals As DataRowView In dv_TempDataView
                ' Every column of Results becomes a row, the key, source, result and flag columns
                ' included, so a result row with 10 columns gives 10 hierarchical rows.
                For Each dcColLocal As DataColumn In dv_TempDataView.Table.Columns
                    With dtHierchTable
                        drHierchRow = .NewRow
                        ' Column 0 gets this same resource name, not its looked-up text, for every
                        ' kind.
                        drHierchRow.Item(0) = "UI_Compare_Completely_Equal"
                        drHierchRow.Item(1) = ResourceManager.GetString("UI_Compare_Result_Equal")
                        drHierchRow.Item(2) = drv_Equals.Item(c_DataKeysCol).ToString
                        drHierchRow.Item(3) = dcColLocal.ColumnName
                        drHierchRow.Item(4) = drv_Equals.Item(dcColLocal.ColumnName).ToString()
                        ' Equal rows were the same in both sources, so one value fills both data
                        ' columns.
                        drHierchRow.Item(5) = drv_Equals.Item(dcColLocal.ColumnName).ToString()
                        .Rows.Add(drHierchRow)
                    End With
                Next
            Next

            '================================================================================
            dv_TempDataView.RowFilter = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Source1Only") & "'"

            For Each drv_Source1Only As DataRowView In dv_TempDataView
                For Each dcColLocal As DataColumn In dv_TempDataView.Table.Columns
                    With dtHierchTable
                        drHierchRow = .NewRow
                        drHierchRow.Item(0) = "UI_Compare_Completely_Equal"
                        drHierchRow.Item(1) = ResourceManager.GetString("UI_Compare_Result_Source1Only")
                        drHierchRow.Item(2) = drv_Source1Only.Item(c_DataKeysCol).ToString
                        drHierchRow.Item(3) = dcColLocal.ColumnName
                        ' Source 1 only rows fill only the source 1 value; the source 2 value
                        ' stays DBNull.
                        drHierchRow.Item(4) = drv_Source1Only.Item(dcColLocal.ColumnName).ToString()
                        .Rows.Add(drHierchRow)
                    End With
                Next
            Next

            '================================================================================
            dv_TempDataView.RowFilter = c_CompareResultsCol & " = '" & ResourceManager.GetString("UI_Compare_Result_Source2Only") & "'"

            For Each drv_Source2Only As DataRowView In dv_TempDataView
                For Each dcColLocal As DataColumn In dv_TempDataView.Table.Columns
                    With dtHierchTable
                        drHierchRow = .NewRow
                        drHierchRow.Item(0) = "UI_Compare_Completely_Equal"
                        drHierchRow.Item(1) = ResourceManager.GetString("UI_Compare_Result_Source2Only")
                        drHierchRow.Item(2) = drv_Source2Only.Item(c_DataKeysCol).ToString
                        drHierchRow.Item(3) = dcColLocal.ColumnName
                        ' Source 2 only rows fill only the source 2 value; the source 1 value
                        ' stays DBNull.
                        drHierchRow.Item(5) = drv_Source2Only.Item(dcColLocal.ColumnName).ToString()
                        .Rows.Add(drHierchRow)
                    End With
                Next
            Next

            ' Replaces any earlier hierarchical table on the current results object.
            CompareResults.HierarchicalResults = dtHierchTable

            Return True

        Catch ex As Exception
            Throw New ApplicationException(ResourceManager.GetString("Error_SubMessage_VerticalCompareString_Failed") & Chr(32) & ex.Message, ex)
        End Try
    End Function
#Region "Status Types used for feedback."
    ''' <summary>
    ''' Progress callback: both percent arguments are percentages, this class passes -1 for both
    ''' counts, and a return value of True makes CompareData return Nothing or CompareDataSets
    ''' return False at once.
    ''' </summary>
    Public Delegate Function CompareStatus(ByVal TotalPercentComplete As Integer, ByVal ItemPercentComplete As Integer, ByVal ItemCurrentCount As Integer, ByVal ItemTotalCount As Integer, ByVal ItemMessage As String, ByVal StatusMessage As String) As Boolean
#End Region

End Class
End Namespace
