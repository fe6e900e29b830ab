' Exposes a comparison-results user control to its host form through properties that pass view
' state, result data and label text to the child labels, tree and flex grid, and through methods
' that hand the grid or its data to the shared export dialog. The column-visibility properties
' read the category of the node selected in ResultTree and take column indexes from the compare
' results object, so Results must be set before they can change the grid. Each export path first
' checks that the grid is visible. It then fills in the export form's resources only if they are
' unset and shows that form modally; if the grid is hidden, it shows a localized information
' message instead.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports TALBETOR
Namespace Selvirix
Partial Public Class ucCompareResults
    Inherits System.Windows.Forms.UserControl

#Region "Events"

    Friend Event ExportRequested As ButtonStateUpdatedHandler

    Friend Event ResultSelected As ButtonStateChangedHandler

    Friend Event ExportCompleted As ExportCompletedHandler

    Friend Event ResultsChanged As ResultsChangedHandler

#End Region

#Region "Private members"
    'Compare results object that drives the various views into the result data
#End Region

#Region "Internal Members"
    'Referenced to the main form's resource file

#End Region

#Region "Controls"
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryLabel As System.Windows.Forms.Label
    Friend WithEvents ResultTree As System.Windows.Forms.TreeView
    Friend WithEvents ResultGrid As C1.Win.C1FlexGrid.C1FlexGrid
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Setting the state also calls UpdateViewForState, so an assignment re-lays-out the view at
    ''' once.
    ''' </summary>
    Friend Property ExportView() As CompareState
        Get
            Return _exportView
        End Get
        Set(ByVal value As CompareState)
            _exportView = value
            UpdateViewForState()
        End Set
    End Property

    ''' <summary>
    ''' Only stores the object; nothing in this setter refreshes the tree or the grid.
    ''' </summary>
    Friend Property Results() As TALBETOR.CCompareResults
        Get
            Return _compareResults
        End Get
        Set(ByVal value As TALBETOR.CCompareResults)
            _compareResults = value
        End Set
    End Property

    Friend Property SummaryText() As String
        Get
            Return SummaryLabel.Text
        End Get
        Set(ByVal value As String)
            SummaryLabel.Text = value
        End Set
    End Property

    Friend Property HeaderText() As String
        Get
            Return HeaderLabel.Text
        End Get
        Set(ByVal value As String)
            HeaderLabel.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is stored first, so it keeps the new value even when the grid is left untouched.
    ''' </summary>
    Friend Property ShowDataKeysColumn() As Boolean
        Get
            Return _showDataKeysColumn
        End Get
        Set(ByVal value As Boolean)
            _showDataKeysColumn = value

            Try
                ' With no selected node there is no category to test, so only the stored flag
                ' changes.
                If (ResultTree.SelectedNode IsNot Nothing) Then
                    ' Each node's Tag is expected to hold a CCompareNodeResults, and its category
                    ' decides which grid columns exist for the current view.
                    Select Case CType(ResultTree.SelectedNode.Tag, CCompareNodeResults).ResultCategory
                        ' Folder and summary group nodes leave the grid's columns as they are.
                        Case CATEGORY_FOLDER_GROUP, CATEGORY_SUMMARY_GROUP

                        Case Else
                            ' The column index comes from the compare results object, so Results
                            ' must be assigned before this runs.
                            ResultGrid.Cols(_compareResults.DataKeysCol).Visible = _showDataKeysColumn

                    End Select
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Friend Property ShowKeyIssueColumns() As Boolean
        Get
            Return _showKeyIssueColumns
        End Get
        Set(ByVal value As Boolean)
            _showKeyIssueColumns = value

            Try
                If (ResultTree.SelectedNode IsNot Nothing) Then
                    Select Case CType(ResultTree.SelectedNode.Tag, CCompareNodeResults).ResultCategory
                        Case CATEGORY_FOLDER_GROUP, CATEGORY_SUMMARY_GROUP

                        ' For the source-1 total keys category or an empty category, only the
                        ' duplicate and missing key columns are toggled, and the one-to-many
                        ' column is left alone.
                        Case CATEGORY_SOURCE1_TOTAL_KEYS, ""
                            ResultGrid.Cols(_compareResults.DuplicateKeysCol).Visible = _showKeyIssueColumns
                            ResultGrid.Cols(_compareResults.MissingKeysCol).Visible = _showKeyIssueColumns
                        ' Every other non-group category toggles all three key issue columns
                        ' together.
                        Case Else
                            ResultGrid.Cols(_compareResults.DuplicateKeysCol).Visible = _showKeyIssueColumns
                            ResultGrid.Cols(_compareResults.MissingKeysCol).Visible = _showKeyIssueColumns
                            ResultGrid.Cols(_compareResults.OneToManyKeysCol).Visible = _showKeyIssueColumns
                    End Select
                End If
            Catch ex As Exception

            End Try

        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Exports the grid
    ''' </summary>
    Friend Sub ExportGrid()
        ' A hidden grid leads to the information message in the Else branch instead of the dialog.
        If ResultGrid.Visible Then
            ' Resources go to the shared export form only when it has none, so a value set earlier
            ' is kept.
            If My.Forms.frmExport.FormResources Is Nothing Then My.Forms.frmExport.FormResources = _formResources

            My.Forms.frmExport.Grid = ResultGrid
            My.Forms.frmExport.ExportMode = ExportMode.CompareReportXLSX


            ' Shown modally, so the call returns only after the user closes the export form.
            My.Forms.frmExport.ShowDialog()
        Else
            MessageBox.Show(_formResources.MainResources.GetString("MsgText_NoContentForXls"), _formResources.MainResources.GetString("MsgCaption_Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Friend Sub ExportGridAndGetResult()
        If ResultGrid.Visible Then
            If My.Forms.frmExport.FormResources Is Nothing Then My.Forms.frmExport.FormResources = _formResources

            My.Forms.frmExport.Grid = ResultGrid

            ' Unlike ExportGrid, this path selects the XLS compare report mode and keeps the
            ' dialog result in a local.
            My.Forms.frmExport.ExportMode = ExportMode.CompareReportXLS


            Dim resultsDialog As DialogResult = My.Forms.frmExport.ShowDialog()

        Else
            MessageBox.Show(_formResources.MainResources.GetString("MsgText_NoContentForXls"), _formResources.MainResources.GetString("MsgCaption_Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Friend Sub ExportGridOrWarn()
        If ResultGrid.Visible Then
            If My.Forms.frmExport.FormResources Is Nothing Then My.Forms.frmExport.FormResources = _formResources

            My.Forms.frmExport.Grid = ResultGrid
            ' The mode here comes from the string lookup rather than from the ExportMode values
            ' used by the sibling methods.
            My.Forms.frmExport.ExportMode = StringLookup.GetString(6953)
            My.Forms.frmExport.ShowDialog()
        Else
            MessageBox.Show(_formResources.MainResources.GetString("MsgText_NoContentForXls"), _formResources.MainResources.GetString("MsgCaption_Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Friend Sub ExportDataTable()
        If ResultGrid.Visible Then
            If My.Forms.frmExport.FormResources Is Nothing Then My.Forms.frmExport.FormResources = _formResources

            ' Compares type names; the DataSource is expected to be a DataView or a DataTable, and
            ' any other type makes the cast in the Else branch throw.
            If ResultGrid.DataSource.GetType().ToString() = GetType(DataView).ToString() Then
                ' ToTable builds a new table from the view's current rows, so the export reflects
                ' the view's filter and sort.
                My.Forms.frmExport.ExportTable = CType(ResultGrid.DataSource, DataView).ToTable()
            Else
                ' Copy gives the export form its own table with structure and data, separate from
                ' the grid's source.
                My.Forms.frmExport.ExportTable = CType(ResultGrid.DataSource, DataTable).Copy()
            End If
            ' A table rather than the grid is passed, for the XML compare report mode.
            My.Forms.frmExport.ExportMode = ExportMode.CompareReportXML


            Dim resultsDialog As DialogResult = My.Forms.frmExport.ShowDialog()

        Else
            MessageBox.Show(_formResources.MainResources.GetString("MsgText_NoContentForXls"), _formResources.MainResources.GetString("MsgCaption_Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

#End Region

#Region "Private Methods"

#End Region

#Region "Event handlers"

    ''' <summary>
    ''' Runs InitializeControls once the control loads, before the host works with the tree and
    ''' grid.
    ''' </summary>
    Private Sub ucCompareResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeControls()

    End Sub



#End Region

End Class
End Namespace
