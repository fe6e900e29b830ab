' Holds connection settings for each supported kind of data source: SQL Server, Oracle, MySQL,
' file sources and a custom connect string. Each secret passes through AppSecurity.SecureString.
' The Password or ConnectString setter calls it with True and keeps the result in a backing field,
' and the getter calls it with False on that field. Those properties are XmlIgnore, while SP and
' SCS expose the stored form directly, so XML serialization saves and reloads only the stored
' form. Clone on each class returns a memberwise copy of every field.
Option Explicit On
Option Strict On
Imports TALBETOR

#Region "SQL"
Namespace TALBETOR
''' <summary>
''' UseNTLogin starts False, and every string field starts empty rather than Nothing.
''' </summary>
<Serializable()> _
Public Class CDataSourceSQL
    Implements IDataSourceSQL

    Private bUseNTLogin As Boolean = False

    Private sDatabase As String = String.Empty
    Private sServer As String = String.Empty
    ''' <summary>
    ''' Holds only the stored form produced by SecureString with True, never the text passed to
    ''' Password.
    ''' </summary>
    Private sSP As String = String.Empty
    Private sUsername As String = String.Empty

    Public Property Database() As String Implements IDataSourceSQL.Database
        Get
            Return sDatabase
        End Get
        Set(ByVal Value As String)
            sDatabase = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept out of XML because its getter returns the converted-back value; SP is written and read
    ''' in its place. Each read calls SecureString again on the stored field.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Password() As String Implements IDataSourceSQL.Password
        Get
            Return AppSecurity.SecureString(sSP, False)
        End Get
        Set(ByVal Value As String)
            sSP = AppSecurity.SecureString(Value, True)
        End Set
    End Property

    ''' <summary>
    ''' Gives raw access to the stored form for serialization. If plain text is assigned here, the
    ''' conversion is skipped, and Password then returns SecureString applied with False to that
    ''' plain text.
    ''' </summary>
    Public Property SP() As String
        Get
            Return sSP
        End Get
        Set(ByVal Value As String)
            sSP = Value
        End Set
    End Property

    Public Property Server() As String Implements IDataSourceSQL.Server
        Get
            Return sServer
        End Get
        Set(ByVal Value As String)
            sServer = Value
        End Set
    End Property

    Public Property UseNTLogin() As Boolean Implements IDataSourceSQL.UseNTLogin
        Get
            Return bUseNTLogin
        End Get
        Set(ByVal Value As Boolean)
            bUseNTLogin = Value
        End Set
    End Property

    Public Property Username() As String Implements IDataSourceSQL.Username
        Get
            Return sUsername
        End Get
        Set(ByVal Value As String)
            sUsername = Value
        End Set
    End Property

    ''' <summary>
    ''' MemberwiseClone copies every field. All fields are strings or Booleans, so changing a
    ''' property on the copy leaves the original unchanged.
    ''' </summary>
    Public ReadOnly Property Clone() As CDataSourceSQL
        Get
            Return DirectCast(Me.MemberwiseClone(), CDataSourceSQL)
        End Get
    End Property

End Class
End Namespace
#End Region

#Region "Oracle"
Namespace TALBETOR
''' <summary>
''' Follows the same storage pattern as CDataSourceSQL but has no Server property.
''' </summary>
<Serializable()> _
Public Class CDataSourceOracle
    Implements IDataSourceOracle

    Private bUseNTLogin As Boolean = False

    Private sDatabase As String = String.Empty
    Private sServer As String = String.Empty
    Private sSP As String = String.Empty
    Private sUsername As String = String.Empty

    Public Property Database() As String Implements IDataSourceOracle.Database
        Get
            Return sDatabase
        End Get
        Set(ByVal Value As String)
            sDatabase = Value
        End Set
    End Property

    ''' <summary>
    ''' As for SQL Server, this is not written to XML, and SP carries the stored form instead.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Password() As String Implements IDataSourceOracle.Password
        Get
            Return AppSecurity.SecureString(sSP, False)
        End Get
        Set(ByVal Value As String)
            sSP = AppSecurity.SecureString(Value, True)
        End Set
    End Property

    Public Property SP() As String
        Get
            Return sSP
        End Get
        Set(ByVal Value As String)
            sSP = Value
        End Set
    End Property

    Public Property UseNTLogin() As Boolean Implements IDataSourceOracle.UseNTLogin
        Get
            Return bUseNTLogin
        End Get
        Set(ByVal Value As Boolean)
            bUseNTLogin = Value
        End Set
    End Property

    Public Property Username() As String Implements IDataSourceOracle.Username
        Get
            Return sUsername
        End Get
        Set(ByVal Value As String)
            sUsername = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a field-by-field copy, so the copy and the original then vary independently.
    ''' </summary>
    Public ReadOnly Property Clone() As CDataSourceOracle
        Get
            Return DirectCast(Me.MemberwiseClone(), CDataSourceOracle)
        End Get
    End Property
End Class
End Namespace
#End Region

#Region "MySQL"
Namespace TALBETOR
''' <summary>
''' Follows the same pattern as the SQL Server settings but has a Port and no UseNTLogin.
''' </summary>
<Serializable()> _
Public Class CDataSourceMySQL
    Implements IDataSourceMySQL

    Private sDatabase As String = String.Empty
    Private sServer As String = String.Empty
    Private sSP As String = String.Empty
    Private sUsername As String = String.Empty
    ''' <summary>
    ''' Port is kept as a string and starts empty, so no numeric or range check happens here.
    ''' </summary>
    Private sPort As String = String.Empty

    Public Property Server() As String Implements IDataSourceMySQL.Server
        Get
            Return sServer
        End Get
        Set(ByVal Value As String)
            sServer = Value
        End Set
    End Property

    Public Property Database() As String Implements IDataSourceMySQL.Database
        Get
            Return sDatabase
        End Get
        Set(ByVal Value As String)
            sDatabase = Value
        End Set
    End Property

    ''' <summary>
    ''' Not written to XML; SP is saved in its place.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Password() As String Implements IDataSourceMySQL.Password
        Get
            Return AppSecurity.SecureString(sSP, False)
        End Get
        Set(ByVal Value As String)
            sSP = AppSecurity.SecureString(Value, True)
        End Set
    End Property

    Public Property SP() As String
        Get
            Return sSP
        End Get
        Set(ByVal Value As String)
            sSP = Value
        End Set
    End Property

    Public Property Username() As String Implements IDataSourceMySQL.Username
        Get
            Return sUsername
        End Get
        Set(ByVal Value As String)
            sUsername = Value
        End Set
    End Property

    Public Property Port() As String Implements IDataSourceMySQL.Port
        Get
            Return sPort
        End Get
        Set(ByVal Value As String)
            sPort = Value
        End Set
    End Property

    Public ReadOnly Property Clone() As CDataSourceMySQL
        Get
            Return DirectCast(Me.MemberwiseClone(), CDataSourceMySQL)
        End Get
    End Property
End Class
End Namespace
#End Region

#Region "File"
Namespace TALBETOR
''' <summary>
''' HasHeader starts True and HasSecurity starts False. Username and Password are stored whether or
''' not HasSecurity is set.
''' </summary>
<Serializable()> _
Public Class CDataSourceFile
    Implements IDataSourceFile

    Private bHasSecurity As Boolean = False
    Private bHasHeader As Boolean = True

    Private sFilename As String = String.Empty
    Private sServer As String = String.Empty
    Private sSP As String = String.Empty
    Private sUsername As String = String.Empty

    Public Property Filename() As String Implements IDataSourceFile.Filename
        Get
            Return sFilename
        End Get
        Set(ByVal Value As String)
            sFilename = Value
        End Set
    End Property

    ''' <summary>
    ''' Converts through SecureString like the other sources, and SP carries the stored form for
    ''' XML.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property Password() As String Implements IDataSourceFile.Password
        Get
            Return AppSecurity.SecureString(sSP, False)
        End Get
        Set(ByVal Value As String)
            sSP = AppSecurity.SecureString(Value, True)
        End Set
    End Property

    Public Property SP() As String
        Get
            Return sSP
        End Get
        Set(ByVal Value As String)
            sSP = Value
        End Set
    End Property

    Public Property Username() As String Implements IDataSourceFile.Username
        Get
            Return sUsername
        End Get
        Set(ByVal Value As String)
            sUsername = Value
        End Set
    End Property

    Public Property HasSecurity() As Boolean Implements IDataSourceFile.HasSecurity
        Get
            Return bHasSecurity
        End Get
        Set(ByVal value As Boolean)
            bHasSecurity = value
        End Set
    End Property

    Public Property HasHeader() As Boolean Implements IDataSourceFile.HasHeader
        Get
            Return bHasHeader
        End Get
        Set(ByVal value As Boolean)
            bHasHeader = value
        End Set
    End Property

    Public ReadOnly Property Clone() As CDataSourceFile
        Get
            Return DirectCast(Me.MemberwiseClone(), CDataSourceFile)
        End Get
    End Property
End Class
End Namespace
#End Region

#Region "Custom SQL Server Connect String"
Namespace TALBETOR
''' <summary>
''' Treats the whole connect string as the secret: ConnectString converts through SecureString, and
''' SCS holds the stored form.
''' </summary>
<Serializable()> _
Public Class CDataSourceCustom
    Implements IDataSourceCustom

    Private sSCS As String = String.Empty

    ''' <summary>
    ''' Kept out of XML so that only the stored form in SCS is written.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property ConnectString() As String Implements IDataSourceCustom.ConnectString
        Get
            Return AppSecurity.SecureString(sSCS, False)
        End Get
        Set(ByVal Value As String)
            sSCS = AppSecurity.SecureString(Value, True)
        End Set
    End Property

    Public Property SCS() As String
        Get
            Return sSCS
        End Get
        Set(ByVal Value As String)
            sSCS = Value
        End Set
    End Property

    ''' <summary>
    ''' Because there is a single string field, the copy holds the same stored connect string.
    ''' </summary>
    Public ReadOnly Property Clone() As CDataSourceCustom
        Get
            Return DirectCast(Me.MemberwiseClone(), CDataSourceCustom)
        End Get
    End Property
End Class
End Namespace
#End Region
