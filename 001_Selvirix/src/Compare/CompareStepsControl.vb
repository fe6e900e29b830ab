' Partial designer-generated user control that tracks compare-step state (lock flag, current step,
' settings, item state, current file) and holds references to the main form, two data views, a
' match view and a results view.
Option Explicit On
Option Strict Off
Imports TALBETOR

Imports System.ComponentModel
Imports Selvirix


Namespace Compare

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CompareStepsControl
    Inherits System.Windows.Forms.UserControl

#Region "Variables"
    Public FormResources As CFormResources


    Private _isStepLocked As Boolean = False

    ''' <summary>
    ''' Starts at the Start step, with the item state Unknown and the lock off.
    ''' </summary>
    Private _currentStep As CompareStepsEnum = CompareStepsEnum.Start

    Private _compareSettings As New CCompareSettings

    Private _itemState As ItemStateEnum = ItemStateEnum.Unknown

    Private _currentFile As String

#End Region

    Friend Sub New()
        InitializeComponent()

        ' Created after InitializeComponent, so it is still Nothing while designer setup runs.
        FormResources = New CFormResources

    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes base disposal run even if disposing the components throws.
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer


    ''' <summary>
    ''' These references start as Nothing until assigned.
    ''' </summary>
    Friend MainForm As frmMain

    Friend LeftData As ucData
    Friend RightData As ucData

    Friend MatchView As CompareStepsControl2

    Friend CompareResults As ucCompareResults

End Class

End Namespace
