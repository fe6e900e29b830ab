' A Windows Forms panel for choosing a data source. It keeps the current CDataSource and one
' last-used settings object for each source kind, and tracks type, mode, error, change and loading
' flags. It reports to its host through the ConnectDataSource and StateChanged events. Both
' constructors build the designer layout, choose a resource set and then move the control into the
' New state.
Imports TALBETOR

Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucDataSources
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer


#Region "Public fields"
    Public FormResources As CFormResources
    Public oDataSource As New CDataSource
    Public oLastSourceAccess As CDataSourceFile
    Public oLastSourceAccess97 As CDataSourceFile
    Public oLastSourceCustom As CDataSourceCustom
    Public oLastSourceExcel As CDataSourceFile
    Public oLastSourceExcel97 As CDataSourceFile
    Public oLastSourceOracle As CDataSourceOracle
    Public oLastSourceSavedTransform As CDataSourceFile
    Public oLastSourceSQL As CDataSourceSQL
    Public oLastSourceText As CDataSourceFile
    Public oLastSourceXML As CDataSourceFile
#End Region

#Region "Events"
    ''' <summary>
    ''' The source is passed ByRef, so a handler may replace the object the raising code holds, not
    ''' just change its contents.
    ''' </summary>
    Public Delegate Sub ConnectDataSourceEventHandler(ByRef oDataSource As CDataSource)
    Public Event ConnectDataSource As ConnectDataSourceEventHandler
    Public Event StateChanged As ucData.StateChangedEventHandler
#End Region

#Region "Private fields"
    ''' <summary>
    ''' Holds Unknown until a source type is assigned, so the starting value matches no choice
    ''' made on the panel.
    ''' </summary>
    Private _dataSourceType As DataSourceTypeEnum = DataSourceTypeEnum.Unknown
    Private _hasErrors As Boolean = True
    Private _isLoading As Boolean = False
    Private _hasChanges As Boolean = True
    Private _currentState As ItemStateEnum = ItemStateEnum.Unknown
    Private _dataSourceMode As DataSourceModeEnum = DataSourceModeEnum.Internal
#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        FormResources = New CFormResources
        ChangeState(ItemStateEnum.New)
    End Sub

    ''' <summary>
    ''' Keeps the caller's resource object instead of creating a new one, so several panels can
    ''' share a single CFormResources instance.
    ''' </summary>
    Public Sub New(ByRef oFormResources As CFormResources)
        InitializeComponent()
        FormResources = oFormResources
        ChangeState(ItemStateEnum.New)
    End Sub
#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base UserControl cleanup still runs even if disposing
        ' the component container throws.
        Try
            If disposing Then
                If Not (_components Is Nothing) Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
