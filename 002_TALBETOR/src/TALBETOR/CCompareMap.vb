' Keeps a column mapping as a DataTable, with one row per mapped name holding its before and after
' values. The constructor builds the table with five columns, and the DataSettings property
' exposes it or replaces it whole.
Option Explicit On
Option Strict On

Namespace TALBETOR
<Serializable()> _
Public Class CCompareMap
    Private dsSettings As DataTable

    Public Sub New()
        InitializeSettingsDataTable()
    End Sub
    Public Property DataSettings() As DataTable
        Get
            Return dsSettings
        End Get
        Set(ByVal Value As DataTable)
            dsSettings = Value
        End Set
    End Property
    Private Sub InitializeSettingsDataTable()
        'row representation of map
        dsSettings = New DataTable(My.Resources.COsettings)
        With dsSettings
            Dim dc As DataColumn
            dc = New DataColumn(My.Resources.CdsiSequence, GetType(Integer))
            dc.Caption = My.Resources.CdsiSequence
            ' The sequence column counts 1, 2, 3 as rows are added, and it is the primary key, so
            ' each row's value must be unique.
            dc.AutoIncrement = True
            dc.AutoIncrementSeed = 1
            dc.AutoIncrementStep = 1
            .Columns.Add(dc)
            dc = New DataColumn(My.Resources.CdscName, GetType(String))
            dc.Caption = My.Resources.ADGuiName
            ' The name column rejects DBNull, so adding a row without a name throws.
            dc.AllowDBNull = False
            .Columns.Add(dc)
            dc = New DataColumn(My.Resources.CdscBefore, GetType(String))
            dc.Caption = My.Resources.ABefore
            .Columns.Add(dc)
            dc = New DataColumn(My.Resources.CdscAfter, GetType(String))
            dc.Caption = My.Resources.ASAfter
            .Columns.Add(dc)
            dc = New DataColumn(My.Resources.CdsiDisplay, GetType(Integer))
            dc.Caption = My.Resources.ACIDk
            dc.AutoIncrement = True
            ' The display column counts from 10 in steps of 10, so the first three rows get 10, 20
            ' and 30.
            dc.AutoIncrementSeed = 10
            dc.AutoIncrementStep = 10
            .Columns.Add(dc)
            .PrimaryKey = New DataColumn() {.Columns(My.Resources.CdsiSequence)}
        End With

    End Sub

End Class
End Namespace
