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
