' Describes one data source: its kind, the database engine behind it, and a connection string kept
' only in secured form. It also carries identifier delimiters, wildcard characters and a settings
' object whose class depends on the kind. Setting DataSourceType replaces that settings object,
' and setting ConnectString derives DatabaseType from the current DataSourceType and
' ConnectionType, so those two should be set first. Several setters move State from Saved to
' Changed when a value really changes. The constructor starts State as New, and so does Clone. The
' XmlInclude attributes let XML serialization write the settings subclasses held in the
' Object-typed DataSourceSettings.
Option Explicit On
Option Strict On


Namespace TALBETOR
<Serializable()> _
<Xml.Serialization.XmlInclude(GetType(CDataSourceFile))> _
<Xml.Serialization.XmlInclude(GetType(CDataSourceCustom))> _
<Xml.Serialization.XmlInclude(GetType(CDataSourceSQL))> _
<Xml.Serialization.XmlInclude(GetType(CDataSourceOracle))> _
<Xml.Serialization.XmlInclude(GetType(CDataSourceMySQL))> _
Public Class CDataSource
    Implements IDataSource
#Region "Class Members"
    ''' <summary>
    ''' Gets a new GUID string in the constructor, and the ID getter makes another whenever this is
    ''' empty.
    ''' </summary>
    Private sID As String
    Private bValid As Boolean = False
    Private eConnectionType As ConnectionTypeEnum = ConnectionTypeEnum.Unknown
    Private eDataSourceType As DataSourceTypeEnum = DataSourceTypeEnum.Unknown
    Private eDatabaseType As DatabaseTypeEnum = DatabaseTypeEnum.Unknown
    Private sDisplayName As String = String.Empty
    Private sKey As String = String.Empty
    Private sProductName As String = ""
    Private sProductVersion As String = ""
    ''' <summary>
    ''' Holds only the secured form produced by AppSecurity.SecureString(..., True), never the plain
    ''' connection string.
    ''' </summary>
    Private sSCS As String = ""
    Private sValidationMessage As String = String.Empty
    Private eDelimiterStyle As DBDelimiterStyleEnum
    Private sLeftDelimiter As String
    Private sRightDelimiter As String
    Private oDataSourceSettings As Object
    ''' <summary>
    ''' Both wildcard fields start at the FSk resource value, which the getters treat as "use the
    ''' default for this source type".
    ''' </summary>
    Private sWildChar As String = My.Resources.FSk
    Private sSingleWildChar As String = My.Resources.FSk
    ''' <summary>
    ''' Starts as New. The tracked setters only change it when it is Saved, so a New object stays
    ''' New however it is edited.
    ''' </summary>
    Private eState As ObjectStateEnum
    Private bUseDefaultName As Boolean = True
#End Region
#Region "Constructors"
    Public Sub New()
        MyBase.New()
        sID = Guid.NewGuid.ToString
        eState = ObjectStateEnum.New
    End Sub
#End Region
#Region "Class Properties"
    ''' <summary>
    ''' The plain string is kept out of XML; the public SCS property, which is not ignored, carries
    ''' the secured form instead.
    ''' </summary>
    <Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ConnectString() As String Implements IDataSource.ConnectString
        Get
            ' The getter passes False and the setter passes True, and change detection compares
            ' SecureString(sSCS, False) with the incoming plain value, so these two calls must
            ' undo each other.
            Return TALBETOR.AppSecurity.SecureString(sSCS, False)
        End Get
        Set(ByVal Value As String)
            If eState = ObjectStateEnum.Saved Then
                If Not TALBETOR.AppSecurity.SecureString(sSCS, False) = Value Then eState = ObjectStateEnum.Changed
            End If
            ' The secured value is stored before DatabaseType is worked out, so the engine is set
            ' again on every assignment, even when the string is unchanged.
            sSCS = TALBETOR.AppSecurity.SecureString(Value, True)
            ' The engine follows the DataSourceType in force at this moment. For example, with
            ' type Excel any string gives MSJet. Changing DataSourceType later does not update
            ' DatabaseType until ConnectString is assigned again.
            Select Case eDataSourceType
                Case DataSourceTypeEnum.Access, _
                    DataSourceTypeEnum.Access97_2003, _
                    DataSourceTypeEnum.Excel, _
                    DataSourceTypeEnum.Excel97_2003, _
                    DataSourceTypeEnum.Text
                    eDatabaseType = DatabaseTypeEnum.MSJet
                Case DataSourceTypeEnum.Oracle
                    eDatabaseType = DatabaseTypeEnum.Oracle
                Case DataSourceTypeEnum.MySQL
                    eDatabaseType = DatabaseTypeEnum.MySQL
                Case DataSourceTypeEnum.SQLServer
                    eDatabaseType = DatabaseTypeEnum.SQLServer
                Case DataSourceTypeEnum.ConnectString
                    ' For a custom string, DataUtils reads the provider from the plain value,
                    ' using the OLE or ODBC parser according to ConnectionType. Any other
                    ' connection type gives Unknown, so ConnectionType must be set before the
                    ' string.
                    Select Case eConnectionType
                        Case ConnectionTypeEnum.OLE
                            eDatabaseType = DataUtils.GetOledbConnectionStringProvider(Value)
                        Case ConnectionTypeEnum.ODBC
                            eDatabaseType = DataUtils.GetOdbcConnectionStringProvider(Value)
                        Case Else
                            eDatabaseType = DatabaseTypeEnum.Unknown
                    End Select
                ' XML, SavedTransform, SQLite and any other type not listed get DatabaseType
                ' Unknown.
                Case Else
                    eDatabaseType = DatabaseTypeEnum.Unknown
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the secured form directly, with no SecureString call and no State change. A
    ''' value assigned here must already be in secured form for ConnectString to read it back.
    ''' </summary>
    Public Property SCS() As String
        Get
            Return sSCS
        End Get
        Set(ByVal Value As String)
            sSCS = Value
        End Set
    End Property
    Public Property ProductName() As String Implements IDataSource.ProductName
        Get
            Return sProductName
        End Get
        Set(ByVal Value As String)
            sProductName = Value
        End Set
    End Property
    Public Property ProductVersion() As String Implements IDataSource.ProductVersion
        Get
            Return sProductVersion
        End Get
        Set(ByVal Value As String)
            sProductVersion = Value
        End Set
    End Property
    Public Property ConnectionType() As ConnectionTypeEnum Implements IDataSource.ConnectionType
        Get
            Return eConnectionType
        End Get
        Set(ByVal Value As ConnectionTypeEnum)
            eConnectionType = Value
        End Set
    End Property
    Public Property DataSourceType() As DataSourceTypeEnum Implements IDataSource.DataSourceType
        Get
            Return eDataSourceType
        End Get
        Set(ByVal Value As DataSourceTypeEnum)
            ' Assigning the current type again does nothing, so the existing settings object
            ' survives. A real change throws away the old settings object and puts a new default
            ' one in its place.
            If eDataSourceType <> Value Then
                If eState = ObjectStateEnum.Saved Then eState = ObjectStateEnum.Changed
                eDataSourceType = Value
                Select Case Value
                    Case DataSourceTypeEnum.Access
                        oDataSourceSettings = New CDataSourceFile
                        ' Both Access variants get a file settings object with HasSecurity turned
                        ' on; the other file-based types leave it at its default.
                        CType(oDataSourceSettings, CDataSourceFile).HasSecurity = True
                    Case DataSourceTypeEnum.Access97_2003
                        oDataSourceSettings = New CDataSourceFile
                        CType(oDataSourceSettings, CDataSourceFile).HasSecurity = True
                    Case DataSourceTypeEnum.ConnectString
                        oDataSourceSettings = New CDataSourceCustom
                    Case DataSourceTypeEnum.Excel
                        oDataSourceSettings = New CDataSourceFile
                    Case DataSourceTypeEnum.Excel97_2003
                        oDataSourceSettings = New CDataSourceFile
                    Case DataSourceTypeEnum.MySQL
                        oDataSourceSettings = New CDataSourceMySQL
                    Case DataSourceTypeEnum.Oracle
                        oDataSourceSettings = New CDataSourceOracle
                    Case DataSourceTypeEnum.SavedTransform
                        oDataSourceSettings = New CDataSourceFile
                    Case DataSourceTypeEnum.SQLServer
                        oDataSourceSettings = New CDataSourceSQL
                    Case DataSourceTypeEnum.Text
                        oDataSourceSettings = New CDataSourceFile
                    Case DataSourceTypeEnum.XML
                        oDataSourceSettings = New CDataSourceFile
                    ' SQLite and any other type not listed end up with no settings object at all.
                    Case Else
                        oDataSourceSettings = Nothing
                End Select
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns a resource text for each known type, and the enum member's name for any other type.
    ''' </summary>
    Public ReadOnly Property DataSourceTypeName() As String
        Get
            Select Case eDataSourceType
                Case DataSourceTypeEnum.Access
                    Return My.Resources.DSTaccess
                Case DataSourceTypeEnum.Access97_2003
                    Return My.Resources.DSTaccess97
                Case DataSourceTypeEnum.ConnectString
                    Return My.Resources.DSToledb
                Case DataSourceTypeEnum.Excel
                    Return My.Resources.DSTexcel
                Case DataSourceTypeEnum.Excel97_2003
                    Return My.Resources.DSTexcel97
                Case DataSourceTypeEnum.Oracle
                    Return My.Resources.DSToracle
                Case DataSourceTypeEnum.SavedTransform
                    Return My.Resources.DSTtransform
                Case DataSourceTypeEnum.SQLServer
                    Return My.Resources.DSTsql
                Case DataSourceTypeEnum.XML
                    Return My.Resources.DSTxml
                Case DataSourceTypeEnum.MySQL
                    Return My.Resources.DSTmysql
                Case DataSourceTypeEnum.SQLite
                    Return My.Resources.DSTsqlite
                Case DataSourceTypeEnum.Text
                    Return My.Resources.DSTtext
                Case Else
                    Return eDataSourceType.ToString
            End Select
        End Get
    End Property
    ''' <summary>
    ''' A value set here lasts only until the next ConnectString assignment, which recomputes it.
    ''' </summary>
    Public Property DatabaseType() As DatabaseTypeEnum Implements IDataSource.DatabaseType
        Get
            Return eDatabaseType
        End Get
        Set(ByVal Value As DatabaseTypeEnum)
            eDatabaseType = Value
        End Set
    End Property
    Public Property DisplayName() As String Implements IDataSource.DisplayName
        Get
            Return sDisplayName
        End Get
        Set(ByVal Value As String)
            ' Only an actual change of value moves a Saved object to Changed, and the same holds
            ' for the two delimiter setters below.
            If eState = ObjectStateEnum.Saved Then
                If Not sDisplayName = Value Then eState = ObjectStateEnum.Changed
            End If
            sDisplayName = Value
        End Set
    End Property
    ''' <summary>
    ''' Key, Valid, ValidationMessage and DataSourceSettings change without touching State.
    ''' </summary>
    Public Property Key() As String Implements IDataSource.Key
        Get
            Return sKey
        End Get
        Set(ByVal Value As String)
            sKey = Value
        End Set
    End Property
    Public Property Valid() As Boolean Implements IDataSource.Valid
        Get
            Return bValid
        End Get
        Set(ByVal Value As Boolean)
            bValid = Value
        End Set
    End Property
    ''' <summary>
    ''' The assigned object is not checked against DataSourceType, but Clone later casts it
    ''' according to that type.
    ''' </summary>
    Public Property DataSourceSettings() As Object Implements IDataSource.DataSourceSettings
        Get
            Return oDataSourceSettings
        End Get
        Set(ByVal Value As Object)
            oDataSourceSettings = Value
        End Set
    End Property
    Public Property ValidationMessage() As String Implements IDataSource.ValidationMessage
        Get
            Return sValidationMessage
        End Get
        Set(ByVal Value As String)
            sValidationMessage = Value
        End Set
    End Property
    Public Property LeftDelimiter() As String Implements IDataSource.LeftDelimiter
        Get
            Return sLeftDelimiter
        End Get
        Set(ByVal Value As String)
            If eState = ObjectStateEnum.Saved Then
                If Not sLeftDelimiter = Value Then eState = ObjectStateEnum.Changed
            End If
            sLeftDelimiter = Value
        End Set
    End Property
    Public Property RightDelimiter() As String Implements IDataSource.RightDelimiter
        Get
            Return sRightDelimiter
        End Get
        Set(ByVal Value As String)
            If eState = ObjectStateEnum.Saved Then
                If Not sRightDelimiter = Value Then eState = ObjectStateEnum.Changed
            End If
            sRightDelimiter = Value
        End Set
    End Property
    Public Property DelimiterStyle() As DBDelimiterStyleEnum Implements IDataSource.DelimiterStyle
        Get
            Return eDelimiterStyle
        End Get
        Set(ByVal Value As DBDelimiterStyleEnum)
            If eState = ObjectStateEnum.Saved Then
                If eDelimiterStyle <> Value Then eState = ObjectStateEnum.Changed
            End If
            eDelimiterStyle = Value
            ' This Select reads the value just stored. Each known style overwrites both
            ' delimiters, so any custom delimiters must be assigned after the style. A style value
            ' not listed keeps the previous delimiters.
            Select Case DelimiterStyle
                Case DBDelimiterStyleEnum.Unknown, DBDelimiterStyleEnum.None
                    sLeftDelimiter = String.Empty
                    sRightDelimiter = String.Empty
                Case DBDelimiterStyleEnum.Brackets
                    sLeftDelimiter = My.Resources.ACLstart
                    sRightDelimiter = My.Resources.ACLend
                Case DBDelimiterStyleEnum.DoubleQuote
                    sLeftDelimiter = My.Resources.Acquote
                    sRightDelimiter = My.Resources.Acquote
                Case DBDelimiterStyleEnum.SingleQuote
                    sLeftDelimiter = My.Resources.AsQuote
                    sRightDelimiter = My.Resources.AsQuote
                Case DBDelimiterStyleEnum.BackQuote
                    sLeftDelimiter = My.Resources.ABQ
                    sRightDelimiter = My.Resources.ABQ
            End Select
        End Set
    End Property
    Public Property WildChar() As String Implements IDataSource.WildChar
        Get
            ' While the field still holds the sentinel, the wildcard is derived from the type.
            ' File-based types return ADwc, server and custom-string types return AGwc, and the
            ' rest return AEwc. Any other stored value is returned unchanged, whatever the type.
            ' Setting the sentinel back restores the derived default.
            If sWildChar = My.Resources.FSk Then
                Select Case eDataSourceType
                    Case DataSourceTypeEnum.Access, _
                        DataSourceTypeEnum.Access97_2003, _
                        DataSourceTypeEnum.Excel, _
                        DataSourceTypeEnum.Excel97_2003, _
                        DataSourceTypeEnum.Text, _
                        DataSourceTypeEnum.SavedTransform, _
                        DataSourceTypeEnum.XML
                        Return My.Resources.ADwc
                    Case DataSourceTypeEnum.ConnectString, _
                        DataSourceTypeEnum.Oracle, _
                        DataSourceTypeEnum.MySQL, _
                        DataSourceTypeEnum.SQLServer
                        Return My.Resources.AGwc
                    Case Else
                        Return My.Resources.AEwc
                End Select
            Else
                Return sWildChar
            End If
        End Get
        Set(ByVal value As String)
            sWildChar = value
        End Set
    End Property
    Public Property SingleWildChar() As String Implements IDataSource.SingleWildChar
        Get
            ' Uses the same sentinel scheme as WildChar. File-based types return ADwcs, and every
            ' other type, server types included, returns AEwc.
            If sSingleWildChar = My.Resources.FSk Then
                Select Case eDataSourceType
                    Case DataSourceTypeEnum.Access, _
                        DataSourceTypeEnum.Access97_2003, _
                        DataSourceTypeEnum.Excel, _
                        DataSourceTypeEnum.Excel97_2003, _
                        DataSourceTypeEnum.Text, _
                        DataSourceTypeEnum.SavedTransform, _
                        DataSourceTypeEnum.XML
                        Return My.Resources.ADwcs
                    Case DataSourceTypeEnum.ConnectString, _
                        DataSourceTypeEnum.Oracle, _
                        DataSourceTypeEnum.MySQL, _
                        DataSourceTypeEnum.SQLServer
                        Return My.Resources.AEwc
                    Case Else
                        Return My.Resources.AEwc
                End Select
            Else
                Return sSingleWildChar
            End If
        End Get
        Set(ByVal value As String)
            sSingleWildChar = value
        End Set
    End Property
    Public Property [ID]() As String Implements IDataSource.ID
        Get
            ' VB string comparison treats Nothing as equal to String.Empty, so an ID left unset,
            ' for example after deserialization, gets a new GUID on first read. That means reading
            ' the property can change it.
            If sID = String.Empty Then sID = Guid.NewGuid.ToString
            Return sID
        End Get
        Set(ByVal value As String)
            sID = value
        End Set
    End Property
    Public Property [State]() As ObjectStateEnum Implements IDataSource.State
        Get
            Return eState
        End Get
        Set(ByVal value As ObjectStateEnum)
            eState = value
        End Set
    End Property
#End Region
#Region "Class Functions"
    ''' <summary>
    ''' Clone copies sID unchanged, so this is how a copy gets an identity distinct from its source.
    ''' </summary>
    Public Sub NewID()
        sID = Guid.NewGuid.ToString
    End Sub
    Public ReadOnly Property Clone() As CDataSource
        Get
            ' MemberwiseClone copies every field by value. Strings and enums therefore match the
            ' original, while the settings reference is shared until the Select below replaces it.
            Dim oReturnValue As CDataSource = CType(Me.MemberwiseClone, CDataSource)
            With oReturnValue
                ' Each cast assumes the settings class matches the type, as the DataSourceType
                ' setter creates it. An object of another class assigned through
                ' DataSourceSettings throws InvalidCastException. Unlisted types keep the
                ' same settings instance as the original.
                Select Case .DataSourceType
                    Case DataSourceTypeEnum.Access
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                    Case DataSourceTypeEnum.Access97_2003
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                    Case DataSourceTypeEnum.ConnectString
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceCustom).Clone
                    Case DataSourceTypeEnum.Excel
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                    Case DataSourceTypeEnum.Excel97_2003
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                    Case DataSourceTypeEnum.MySQL
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceMySQL).Clone
                    Case DataSourceTypeEnum.Oracle
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceOracle).Clone
                    Case DataSourceTypeEnum.SavedTransform
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                    Case DataSourceTypeEnum.SQLServer
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceSQL).Clone
                    Case DataSourceTypeEnum.XML
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                    Case DataSourceTypeEnum.Text
                        .DataSourceSettings = CType(oDataSourceSettings, CDataSourceFile).Clone
                End Select
                ' The copy is marked New whatever the state of the original, so its edits are not
                ' tracked as changes to a saved object.
                .State = ObjectStateEnum.New
            End With
            Return oReturnValue
        End Get
    End Property
    Public Property UseDefaultName As Boolean Implements IDataSource.UseDefaultName
        Get
            Return bUseDefaultName
        End Get
        Set(value As Boolean)
            bUseDefaultName = value
        End Set
    End Property
#End Region
End Class
End Namespace
