Public Class CompareTests
    Private Shared Function MakeTable(ParamArray rows As Object()()) As DataTable
        Dim t As New DataTable("T")
        t.Columns.Add("ID", GetType(Integer))
        t.Columns.Add("Name", GetType(String))
        For Each r In rows
            t.Rows.Add(r)
        Next
        Return t
    End Function

    Friend Shared Function MakeSettings(t1 As DataTable, t2 As DataTable, Optional idRole As String = CompareMap.MAPPED_YES) As CCompareSettings
        Dim s As New CCompareSettings() With {.DataTable1 = t1, .DataTable2 = t2}
        For Each map In {({"ID", idRole}), ({"Name", "1"})}
            Dim row As DataRow = s.CompareMap.DataSettings.NewRow()
            row(CompareMap.DD_COLNAME) = map(0)
            row(CompareMap.MAP_COLNAME) = map(0)
            row(CompareMap.DATACOL_KEY) = map(1)
            s.CompareMap.DataSettings.Rows.Add(row)
        Next
        Return s
    End Function

    Private Shared Function Count(r As CCompareResults, where As String) As Integer
        Return r.Results.Select(where).Length
    End Function

    <Fact>
    Public Sub CompareData_ReportsEqualUnequalAndSourceOnlyRows()
        Dim t1 = MakeTable({1, "a"}, {2, "b"}, {3, "c"})
        Dim t2 = MakeTable({1, "a"}, {2, "x"}, {4, "d"})
        Dim progress As New List(Of Integer)
        Dim r = New CCompare(MakeSettings(t1, t2)).CompareData(Function(total, item, cur, tot, msg, status)
                                                                     progress.Add(total)
                                                                     Return False
                                                                 End Function)
        Assert.Equal({1, 1, 1, 1, 0}, {r.EqualCount, r.UnequalCount, r.Source1OnlyCount, r.Source2OnlyCount, r.ErrorCount})
        Assert.Equal(1, Count(r, r.EqualWhere))
        Assert.Equal(2, Count(r, r.UnequalWhere))
        Assert.Equal("3", r.Results.Select(r.Source1OnlyWhere)(0)(r.DataKeysCol))
        Assert.Equal("4", r.Results.Select(r.Source2OnlyWhere)(0)(r.DataKeysCol))
        Assert.Equal(100, progress.Last())
    End Sub

    <Fact>
    Public Sub CompareData_CallbackReturningTrue_CancelsTheRun()
        Dim r = New CCompare(MakeSettings(MakeTable({1, "a"}), MakeTable({1, "a"}))).CompareData(Function(a, b, c, d, m, s) True)
        Assert.Null(r)
    End Sub

    <Fact>
    Public Sub DuplicateAndMissingKeys_AreReportedAsErrors()
        Dim t1 = MakeTable({1, "a"}, {1, "b"}, {2, "c"}, {DBNull.Value, "n"})
        Dim t2 = MakeTable({1, "a"}, {2, "c"})
        Dim r = New CCompare(MakeSettings(t1, t2)).CompareData(Nothing)
        Assert.Equal(1, r.EqualCount)
        Assert.Equal(4, r.ErrorCount)
        Assert.Equal(2, r.Source1DuplicateKeyCount)
        Assert.Equal(1, r.Source1MissingKeyCount)
        Assert.Equal(1, Count(r, r.Source1MissingKeysWhere))
        Assert.Equal(1, Count(r, r.Source2OneToManyWhere))
    End Sub

    <Fact>
    Public Sub AllowMissingKeys_TreatsAnEmptyKeyAsData()
        Dim s = MakeSettings(MakeTable({DBNull.Value, "n"}, {1, "a"}), MakeTable({1, "a"}))
        s.AllowMissingKeys = True
        Dim r = New CCompare(s).CompareData(Nothing)
        Assert.Equal({1, 1, 0}, {r.EqualCount, r.Source1OnlyCount, r.ErrorCount})
    End Sub

    ' Only one source has rows that the other lacks, and no row is equal: each direction reports
    ' them with their source.
    <Fact>
    Public Sub OnlyOneSourceHasUnmatchedRows_TheyAreReportedWithTheirSource_InEitherDirection()
        Dim s = MakeSettings(MakeTable({1, "a"}), MakeTable())
        Dim r = New CCompare(s).CompareData(Nothing)
        Assert.Equal("1", r.Results.Select(r.Source1OnlyWhere)(0)(r.DataKeysCol))
        Assert.Equal("UI_Compare_Results_Source1", r.Results.Rows(0)(r.SourceCol))
        s = MakeSettings(MakeTable(), MakeTable({2, "b"}))
        s.CompareDirection1To2 = False
        r = New CCompare(s).CompareData(Nothing)
        Assert.Equal("2", r.Results.Select(r.Source2OnlyWhere)(0)(r.DataKeysCol))
        Assert.Equal("b", r.Results.Rows(0)("Name"))
    End Sub

    ' A column rule (the grid column's format) of source 1 changes its values before they are
    ' compared: the ruled value equals source 2's value.
    <Theory>
    <InlineData("ID", "TRIM", "7", "7")>
    <InlineData("Name", "LEFT(1,2)", "abcd", "bc")>
    <InlineData("Name", "LPAD(4,*)", "ab", "**ab")>
    <InlineData("Name", "RPAD(4,*)", "ab", "ab**")>
    <InlineData("Name", "REMOVEAFTER(:,FALSE,FALSE,FALSE,FALSE)", "ab:cd", "ab")>
    <InlineData("Name", "SUBSTRING(ID:,FALSE,FALSE,FALSE,FALSE)", "ID:42", "42")>
    Public Sub ColumnRule_ChangesSource1sValuesBeforeTheComparison(column As String, rule As String, value As String, expected As String)
        Dim t1 = MakeTable({7, "n"}), t2 = MakeTable({7, "n"})
        t1.Rows(0)(column) = value
        t2.Rows(0)(column) = expected
        t1.ExtendedProperties("ColumnHasSQLFunctions") = True
        t1.Columns(column).ExtendedProperties("SQLFunctions") = rule
        Dim r = New CCompare(MakeSettings(t1, t2)).CompareData(Nothing)
        Assert.Equal({1, 0}, {r.EqualCount, r.UnequalCount})
    End Sub

    <Fact>
    Public Sub MapWithoutKeyColumn_EndsInNoKeyDefined()
        Dim s = MakeSettings(MakeTable({1, "a"}), MakeTable({1, "a"}), "1")
        Dim ex = Assert.Throws(Of ApplicationException)(Function() New CCompare(s).CompareData(Nothing))
        Assert.Contains("Error_SubMessage_No_Key_Defined", ex.Message)
    End Sub

    <Fact>
    Public Sub NoResultKindRequested_IsRefused()
        Dim s = MakeSettings(MakeTable({1, "a"}), MakeTable({1, "a"}))
        s.ReportEqual = False : s.ReportUnequal = False : s.ReportSource1Only = False : s.ReportSource2Only = False : s.ReportErrors = False
        Dim ex = Assert.Throws(Of ApplicationException)(Function() New CCompare(s).CompareData(Nothing))
        Assert.Contains("Error_SubMessage_CompareSettings_NoSelectedCompareResults", ex.Message)
    End Sub
End Class
