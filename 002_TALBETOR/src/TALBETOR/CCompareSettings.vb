Option Explicit On
Option Strict On

Namespace TALBETOR
''' <summary>
''' Compare settings built on two DataSettings. Loaded tables are kept only at run time.
''' </summary>
<Serializable()> _
Public Class CCompareSettings
    ''' <summary>
    ''' Created in the constructor, so a new instance starts with an empty map rather than Nothing,
    ''' though the CompareMap setter can still replace it with Nothing.
    ''' </summary>
    Private oCompareMap As CCompareMap
    ''' <summary>
    ''' Neither data settings object is created here or in the constructor, so both stay Nothing
    ''' until a caller assigns them.
    ''' </summary>
    Private oDataSettings1 As DataSettings
    Private oDataSettings2 As DataSettings
    ''' <summary>
    ''' Loaded rows for each side. They are excluded from XML, so saved settings never carry data.
    ''' </summary>
    Private tblDS1 As DataTable
    Private tblDS2 As DataTable
    ''' <summary>
    ''' Every report flag and the direction flag start True, so a fresh settings object reports
    ''' every category until a caller turns one off; the class only stores these values and applies
    ''' none of them itself.
    ''' </summary>
    Private bCompareDirection1To2 As Boolean = True
    Private bReportSource2Only As Boolean = True
    Private bReportSource1Only As Boolean = True
    Private bReportUnequal As Boolean = True
    Private bReportEqual As Boolean = True
    Private bReportErrors As Boolean = True
    ''' <summary>
    ''' Off by default.
    ''' </summary>
    Private bAllowMissingKeys As Boolean = False
    ''' <summary>
    ''' Per-source flags that start False; the class keeps them separate so each side can be set
    ''' independently.
    ''' </summary>
    Private bSource1ConvertEmptyToNull As Boolean = False
    Private bSource2ConvertEmptyToNull As Boolean = False
    ''' <summary>
    ''' The default delimiter comes from the project resource DYtilde; the setter accepts any
    ''' string, including Nothing or an empty string, without checking it.
    ''' </summary>
    Private sKeyDelimiter As String = My.Resources.DYtilde
    ''' <summary>
    ''' Both arrays have six slots, 0 to 5, indexed by CompareStepsEnum. A larger step value throws
    ''' IndexOutOfRangeException, so keep the two lengths equal.
    ''' </summary>
    Private iStepStatus(5) As CompareStepStatusEnum
    ''' <summary>
    ''' Parallel to iStepStatus: the same step value indexes both, so step 2's status and message
    ''' sit in slot 2 of each array.
    ''' </summary>
    Private sStepStatusMsg(5) As String
    ''' <summary>
    ''' Only the map is built here; the data settings, tables and step messages are left for callers
    ''' to fill in.
    ''' </summary>
    Public Sub New()
        oCompareMap = New CCompareMap
    End Sub

    Public Property DataSettings1 As DataSettings
        Get
            Return oDataSettings1
        End Get
        Set(value As DataSettings)
            oDataSettings1 = value
        End Set
    End Property
    Public Property DataSettings2 As DataSettings
        Get
            Return oDataSettings2
        End Get
        Set(value As DataSettings)
            oDataSettings2 = value
        End Set
    End Property
    Public Property CompareMap() As CCompareMap
        Get
            Return oCompareMap
        End Get
        Set(ByVal value As CCompareMap)
            oCompareMap = value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore affects only XmlSerializer; the class is also marked Serializable, and binary
    ''' serialization writes private fields such as tblDS1 whatever attributes the property carries.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property DataTable1() As DataTable
        Get
            Return tblDS1
        End Get
        Set(ByVal value As DataTable)
            tblDS1 = value
        End Set
    End Property
    <Xml.Serialization.XmlIgnore()> _
    Public Property DataTable2() As DataTable
        Get
            Return tblDS2
        End Get
        Set(ByVal value As DataTable)
            tblDS2 = value
        End Set
    End Property
    ''' <summary>
    ''' Default property: settings(stepValue).
    ''' </summary>
    Default Public Property StepStatus(ByVal CompareStep As CompareStepsEnum) As CompareStepStatusEnum
        Get
            ' CInt turns the enum into its underlying number, so a step whose value is 3 reads
            ' slot 3; a step never set returns the default zero value of CompareStepStatusEnum.
            Return iStepStatus(CInt(CompareStep))
        End Get
        Set(ByVal Value As CompareStepStatusEnum)
            iStepStatus(CInt(CompareStep)) = Value
        End Set
    End Property
    ''' <summary>
    ''' A message stays Nothing until set for that step.
    ''' </summary>
    Public Property StepStatusMsg(ByVal CompareStep As CompareStepsEnum) As String
        Get
            ' Uses the same indexing as StepStatus, so a step with value 4 reads
            ' sStepStatusMsg(4), and a value above 5 throws.
            Return sStepStatusMsg(CInt(CompareStep))
        End Get
        Set(ByVal Value As String)
            sStepStatusMsg(CInt(CompareStep)) = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored only; this class does not read the flag, so its effect depends on the code that uses
    ''' these settings.
    ''' </summary>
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
    ''' <summary>
    ''' Like the report flags, the value is just held here for other code to read.
    ''' </summary>
    Public Property AllowMissingKeys() As Boolean
        Get
            Return bAllowMissingKeys
        End Get
        Set(ByVal Value As Boolean)
            bAllowMissingKeys = Value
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
    ''' <summary>
    ''' No validation happens in the setter, so whatever string is assigned is returned unchanged by
    ''' the getter.
    ''' </summary>
    Public Property KeyDelimiter() As String
        Get
            Return sKeyDelimiter
        End Get
        Set(ByVal Value As String)
            sKeyDelimiter = Value
        End Set
    End Property

End Class
End Namespace
