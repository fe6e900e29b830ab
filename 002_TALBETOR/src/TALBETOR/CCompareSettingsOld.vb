' Holds the settings for comparing two data sources. These are the sources and their tree-node
' selections, a column map, and direction and report flags. It also keeps per-source empty-to-null
' options, the key delimiter and a status for each compare step. Every field is a plain get/set
' property except the step statuses, which are read and written through a default indexed property
' keyed by the step enum. Both constructors create an empty CCompareMap, so CompareMap is never
' Nothing until a caller assigns it. Both data sources start as Nothing and must be set before
' use.
Option Explicit On
Option Strict On

Namespace TALBETOR
<Serializable()> _
Public Class CCompareSettingsOld
#Region "Class Members"
    Private oCompareMap As CCompareMap
    Private oDataSource1 As CDataSource
    Private oDataSource2 As CDataSource
    Private sDataSource1TreeNode As String
    Private sDataSource2TreeNode As String
    Private sCompareItemsTreeData As String
    ''' <summary>
    ''' Every report flag and the 1-to-2 direction start True, and both empty-to-null conversions
    ''' start False.
    ''' </summary>
    Private bCompareDirection1To2 As Boolean = True
    Private bReportSource2Only As Boolean = True
    Private bReportSource1Only As Boolean = True
    Private bReportUnequal As Boolean = True
    Private bReportEqual As Boolean = True
    Private bReportErrors As Boolean = True
    Private bSource1ConvertEmptyToNull As Boolean = False
    Private bSource2ConvertEmptyToNull As Boolean = False
    Private sKeyDelimiter As String = My.Resources.DYtilde
    ''' <summary>
    ''' A VB upper bound of 6 gives seven slots, indices 0 to 6, and each slot starts at the enum's
    ''' zero value.
    ''' </summary>
    Private iStepStatus(6) As CompareStepStatusEnum
    Sub New()
        MyBase.New()
        oCompareMap = New CCompareMap
    End Sub
    ''' <summary>
    ''' The CompareType argument is not stored, so this builds the same state as the parameterless
    ''' constructor.
    ''' </summary>
    Sub New(ByVal CompareType As CompareTypeEnum)
        MyBase.New()
        oCompareMap = New CCompareMap
    End Sub
#End Region
#Region "Class Properties"
    Public Property CompareMap() As CCompareMap
        Get
            Return oCompareMap
        End Get
        Set(ByVal Value As CCompareMap)
            oCompareMap = Value
        End Set
    End Property
    Public Property DataSource1() As CDataSource
        Get
            Return oDataSource1
        End Get
        Set(ByVal Value As CDataSource)
            oDataSource1 = Value
        End Set
    End Property
    Public Property DataSource2() As CDataSource
        Get
            Return oDataSource2
        End Get
        Set(ByVal Value As CDataSource)
            oDataSource2 = Value
        End Set
    End Property
    Public Property DataSource1TreeNode() As String
        Get
            Return sDataSource1TreeNode
        End Get
        Set(ByVal Value As String)
            sDataSource1TreeNode = Value
        End Set
    End Property
    Public Property DataSource2TreeNode() As String
        Get
            Return sDataSource2TreeNode
        End Get
        Set(ByVal Value As String)
            sDataSource2TreeNode = Value
        End Set
    End Property
    Public Property CompareItemsTreeData() As String
        Get
            Return sCompareItemsTreeData
        End Get
        Set(ByVal Value As String)
            sCompareItemsTreeData = Value
        End Set
    End Property
    ''' <summary>
    ''' As the default property, this lets callers write settings(stepValue) directly. The step enum
    ''' is cast to Integer as the array index, so any value outside 0 to 6 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default Public Property StepStatus(ByVal CompareStep As CompareStepsEnum) As CompareStepStatusEnum
        Get
            Return iStepStatus(CInt(CompareStep))
        End Get
        Set(ByVal Value As CompareStepStatusEnum)
            iStepStatus(CInt(CompareStep)) = Value
        End Set
    End Property
    Public Property CompareDirection1To2() As Boolean
        Get
            Return bCompareDirection1To2
        End Get
        Set(ByVal Value As Boolean)
            bCompareDirection1To2 = Value
        End Set
    End Property
    Public Property ReportSource2Only() As Boolean
        Get
            Return bReportSource2Only
        End Get
        Set(ByVal Value As Boolean)
            bReportSource2Only = Value
        End Set
    End Property
    Public Property ReportSource1Only() As Boolean
        Get
            Return bReportSource1Only
        End Get
        Set(ByVal Value As Boolean)
            bReportSource1Only = Value
        End Set
    End Property
    Public Property ReportUnequal() As Boolean
        Get
            Return bReportUnequal
        End Get
        Set(ByVal Value As Boolean)
            bReportUnequal = Value
        End Set
    End Property
    Public Property ReportEqual() As Boolean
        Get
            Return bReportEqual
        End Get
        Set(ByVal Value As Boolean)
            bReportEqual = Value
        End Set
    End Property
    Public Property ReportErrors() As Boolean
        Get
            Return bReportErrors
        End Get
        Set(ByVal Value As Boolean)
            bReportErrors = Value
        End Set
    End Property
    Public Property Source1ConvertEmptyToNull() As Boolean
        Get
            Return bSource1ConvertEmptyToNull
        End Get
        Set(ByVal Value As Boolean)
            bSource1ConvertEmptyToNull = Value
        End Set
    End Property
    Public Property Source2ConvertEmptyToNull() As Boolean
        Get
            Return bSource2ConvertEmptyToNull
        End Get
        Set(ByVal Value As Boolean)
            bSource2ConvertEmptyToNull = Value
        End Set
    End Property
    Public Property KeyDelimiter() As String
        Get
            Return sKeyDelimiter
        End Get
        Set(ByVal Value As String)
            sKeyDelimiter = Value
        End Set
    End Property
#End Region
End Class
End Namespace
