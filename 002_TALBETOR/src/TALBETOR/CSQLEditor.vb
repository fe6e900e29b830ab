' Keeps the state of a SQL editor: the current statement, a history of statements ordered from
' oldest to newest and capped at MaxStatements, the splitter position and the execute-on-Enter
' setting. AddSQLToList pushes the current SQL into the history, so SQL must be set before it is
' called. DataSource, TableData and SQL are XmlIgnore, while the history and the settings remain
' serializable.
Option Explicit On
Option Strict On

Imports TALBETOR

Namespace TALBETOR
<Serializable()> _
Public Class CSQLEditor

    Private iMaxStatements As Integer = 20
    Private iSplitterPosition As Integer
    Private bExecuteOnEnter As Boolean = True
    Private oDataSource As CDataSource
    Private oTableData As CDataTable
    ''' <summary>
    ''' Index 0 holds the oldest statement and the last index holds the newest.
    ''' </summary>
    Private lstSQLStatements As New List(Of String)

    Public Sub New()
    End Sub

    Public Sub New(ByRef DataSource As CDataSource)
        oDataSource = DataSource
    End Sub

    Public Property MaxStatements() As Integer
        Get
            Return iMaxStatements
        End Get
        Set(ByVal value As Integer)
            iMaxStatements = value
        End Set
    End Property

    Public Property SplitterPosition() As Integer
        Get
            Return iSplitterPosition
        End Get
        Set(ByVal value As Integer)
            iSplitterPosition = value
        End Set
    End Property

    Public Property ExecuteOnEnter() As Boolean
        Get
            Return bExecuteOnEnter
        End Get
        Set(ByVal Value As Boolean)
            bExecuteOnEnter = Value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()>
    Public Property DataSource() As CDataSource
        Get
            Return oDataSource
        End Get
        Set(ByVal Value As CDataSource)
            oDataSource = Value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()>
    Public Property TableData() As CDataTable
        Get
            Return oTableData
        End Get
        Set(ByVal value As CDataTable)
            oTableData = value
        End Set
    End Property

    Public Property SQLStatements() As List(Of String)
        Get
            Return lstSQLStatements
        End Get
        Set(ByVal Value As List(Of String))
            lstSQLStatements = Value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()>
    Public Property SQL() As String
        Get
            Return sSQL
        End Get
        Set(ByVal value As String)
            sSQL = value
        End Set
    End Property
    Dim sSQL As String

    ''' <summary>
    ''' Moves the current SQL to the end of the history, removing any earlier identical copy, then
    ''' drops entries from the front until the count is within the cap. Example with a cap of 3 and
    ''' history a, b, c: adding b gives a, c, b, and adding d then gives c, b, d. A cap of zero or
    ''' less leaves the list empty, including the statement just added.
    ''' </summary>
    Public Sub AddSQLToList()
        Dim i As Integer
        Dim bFound As Boolean = False

        'Move the string to the end
        For i = 0 To lstSQLStatements.Count - 1
            ' Uses plain string equality, so statements that differ only in spacing or line
            ' endings count as separate entries.
            If sSQL = lstSQLStatements(i) Then
                bFound = True
                Exit For
            End If
        Next

        ' i is used only when a match was found; otherwise the loop has run past the last index.
        If bFound Then lstSQLStatements.RemoveAt(i)
        lstSQLStatements.Add(sSQL)

        While lstSQLStatements.Count > iMaxStatements
            lstSQLStatements.RemoveAt(0)
        End While

    End Sub

    ''' <summary>
    ''' Rewrites every stored statement in place, turning each LF into CR LF; the current SQL itself
    ''' is left unchanged.
    ''' </summary>
    Public Sub UpdateLineFeeds()
        For i = 0 To lstSQLStatements.Count - 1
            lstSQLStatements(i) = lstSQLStatements(i).Replace(vbLf, vbCrLf)
        Next
    End Sub

End Class
End Namespace
