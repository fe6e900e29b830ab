' Holds the main window form's fields and lifetime code: two resource managers, a settings flag, a
' compare view, a data explorer, app settings, five ribbon groups and license state. The
' constructor builds the controls, and Dispose releases the component container before the base
' form.
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports DataObjects
Imports TALBETOR

Namespace Selvirix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Both managers take their base name from CApp.getResourceName and look it up in the assembly
    ''' that contains AppUtils.
    ''' </summary>
    Private _errorResources As Resources.ResourceManager = _
           New Resources.ResourceManager( _
                  CApp.getResourceName(Constants.ResourceCategoryEnum.ErrorMessages), _
                  GetType(AppUtils).Assembly)
    Private _mainResources As Resources.ResourceManager = _
               New Resources.ResourceManager( _
                      CApp.getResourceName(Constants.ResourceCategoryEnum.Name), _
                      GetType(AppUtils).Assembly)

    ''' <summary>
    ''' Starts as True.
    ''' </summary>
    Private _skipSaveSettings As Boolean = True
    Friend SettingsFolder As String

    Private _compareView As Compare.CompareStepsControl

    Private _dataExplorer As ucDataExplorer

    Private _appSettings As AppSettings

    ''' <summary>
    ''' Starts at Unknown, as the license state does.
    ''' </summary>
    Private _activeItem As ActiveItemEnum = ActiveItemEnum.Unknown

    Private _firstGroup As C1.Win.C1Ribbon.RibbonGroup
    Private _fourthGroup As C1.Win.C1Ribbon.RibbonGroup
    Private _fifthGroup As C1.Win.C1Ribbon.RibbonGroup
    Private _primaryGroup As C1.Win.C1Ribbon.RibbonGroup
    Private _quinaryGroup As C1.Win.C1Ribbon.RibbonGroup

    Private _isStartupRunning As Boolean = False
    Private _licenseState As LicenseStateEnum = LicenseStateEnum.Unknown
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block disposes the base form even if disposing the container throws, and the
        ' container is released only when disposing is True.
        Try
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
