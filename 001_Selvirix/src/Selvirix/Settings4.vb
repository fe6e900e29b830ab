' Defines two serializable settings classes. Their properties are shown in a property grid through
' ComponentModel attributes and are saved and restored as a whole. MainFormSettings holds window
' layout, ribbon state, recent lists and table options, and CompareOptions holds comparison
' switches and result colors. Several settings are kept twice: a plain stored form (font family,
' size and style fields, or color strings) that serialization writes, and a Font or Color property
' marked XmlIgnore that converts to and from that form for the grid. The recent-list maximum
' setters trim their lists at once, so the limit is applied when the maximum changes.
Imports C1.Win.C1Ribbon
Imports System.ComponentModel
Imports TALBETOR
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Xml.Serialization

Namespace Selvirix

    ''' <summary>
    ''' Hold main window layout and application preferences. The Screen-category properties carry
    ''' Browsable(False), so they stay out of the grid and serve only to save and restore layout.
    ''' The rest appear in the grid under their Category and DisplayName.
    ''' </summary>
    <Serializable()> _
    Public Class MainFormSettings

        ' General
        Private iScreenIndex As Integer
        ''' <summary>
        ''' The geometry fields accept any integer the caller assigns, including negative or
        ''' off-screen positions. Nothing in this class checks them against a monitor or against
        ''' iScreenIndex.
        ''' </summary>
        Private iWidth As Integer
        Private iHeight As Integer
        Private iLeft As Integer
        Private iTop As Integer
        Private iHomeSplitter As Integer
        ''' <summary>
        ''' Kept as a plain string and never parsed here; its format is whatever the code that sets
        ''' QATItems writes.
        ''' </summary>
        Private sQATItems As String
        Private oWindowState As FormWindowState
        ''' <summary>
        ''' The default comes from casting an integer to the C1Ribbon VisualStyle enum. Such a cast
        ''' succeeds for any integer, so the setter below never rejects a value.
        ''' </summary>
        Private eVisualStyle As VisualStyle = CType(3, VisualStyle)
        ''' <summary>
        ''' Defaults to True, so a new instance starts with default form control backgrounds until
        ''' the grid or loaded settings change it.
        ''' </summary>
        Private bUseDefaultControlBackground As Boolean = True

        ' Recent Lists
        Private bClearRecentCompares As Boolean = False
        ''' <summary>
        ''' The default of 10 applies only to a new instance. A value loaded later goes through the
        ''' MaxRecentCompares setter, which also trims the list.
        ''' </summary>
        Private iMaxRecentCompares As Integer = 10
        ''' <summary>
        ''' The list is created with the object so that the Max setters can read Count on a fresh
        ''' instance. RecentCompares must therefore hold a list, not Nothing, whenever a maximum is
        ''' assigned.
        ''' </summary>
        Private lRecentCompares As New List(Of String)
        Private bClearRecentDataSources As Boolean = False
        Private iMaxRecentDataSources As Integer = 10
        ''' <summary>
        ''' Holds DataSettings objects rather than strings, and the RecentDataSources property is
        ''' excluded from XML. The two recent lists therefore persist differently.
        ''' </summary>
        Private lRecentDataSources As New List(Of DataSettings)

        ' Application Menu
        Private eApplicationMenuButtonColor As ColoredButton = CType(4, ColoredButton)

        ' Table
        Private bTableAllowAddNew As Boolean = False
        ''' <summary>
        ''' All three table edit permissions default to False, so the table starts with adding,
        ''' deleting and editing switched off.
        ''' </summary>
        Private bTableAllowDelete As Boolean = False
        Private bTableAllowEditing As Boolean = False
        Private sTableFontFamily As String = "Verdana"
        Private dTableFontSize As Single = 9.0
        ''' <summary>
        ''' Holds System.Drawing.FontStyle flags as an integer that can be combined. For example,
        ''' Bold (1) Or Italic (2) gives 3.
        ''' </summary>
        Private iTableFontStyle As Integer = Drawing.FontStyle.Regular
        ''' <summary>
        ''' Kept apart from dTableFontSize, so the row data table can use its own size.
        ''' </summary>
        Private dRowDataFontSize As Single = 8.25

        ' Screen
        <Category("Screen"), Browsable(False)> _
        Public Property ScreenIndex As Integer
            Get
                Return iScreenIndex
            End Get
            Set(ByVal value As Integer)
                iScreenIndex = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property Width As Integer
            Get
                Return iWidth
            End Get
            Set(ByVal value As Integer)
                iWidth = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property Height As Integer
            Get
                Return iHeight
            End Get
            Set(ByVal value As Integer)
                iHeight = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property Left As Integer
            Get
                Return iLeft
            End Get
            Set(ByVal value As Integer)
                iLeft = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property Top As Integer
            Get
                Return iTop
            End Get
            Set(ByVal value As Integer)
                iTop = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property WindowState As FormWindowState
            Get
                Return oWindowState
            End Get
            Set(ByVal value As FormWindowState)
                oWindowState = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property HomeSplitter As Integer
            Get
                Return iHomeSplitter
            End Get
            Set(ByVal value As Integer)
                iHomeSplitter = value
            End Set
        End Property

        <Category("Screen"), Browsable(False)> _
        Public Property QATItems As String
            Get
                Return sQATItems
            End Get
            Set(ByVal value As String)
                sQATItems = value
            End Set
        End Property

        ' General
        <Description("Set control visual style."), DisplayName("Visual Style"), Category("General"), [ReadOnly](False)> _
        Public Property VisualStyle As VisualStyle
            Get
                Return eVisualStyle
            End Get
            Set(ByVal value As VisualStyle)
                eVisualStyle = value
            End Set
        End Property

        <Description("Set True to use default form control backgrounds; set False to use visual style."), DisplayName("Default Control Background"), [ReadOnly](False), Category("General")> _
        Public Property UseDefaultControlBackground As Boolean
            Get
                Return bUseDefaultControlBackground
            End Get
            Set(value As Boolean)
                bUseDefaultControlBackground = value
            End Set
        End Property

        ' Recent Lists
        <Description("Clear recent compares list."), DisplayName("Clear Recent Compares"), Category("Recent Lists"), XmlIgnore(), [ReadOnly](False)> _
        Public Property ClearRecentCompares As Boolean
            Get
                ' Because of XmlIgnore, this flag is never written to XML. After an XML load it
                ' returns to its initializer value False, which makes it a request for the current
                ' session only.
                Return bClearRecentCompares
            End Get
            Set(value As Boolean)
                bClearRecentCompares = value
            End Set
        End Property

        <Description("Maximum number of items in recent compares list."), DisplayName("Max Recent Compares"), Category("Recent Lists"), [ReadOnly](False)> _
        Public Property MaxRecentCompares As Integer
            Get
                Return iMaxRecentCompares
            End Get
            Set(value As Integer)
                ' A negative maximum is clamped to 0. For example, assigning -5 stores 0, and the
                ' loop below then empties the list.
                If value < 0 Then value = 0
                iMaxRecentCompares = value
                ' Trimming always removes index 0 until the count fits. For example, with 13
                ' entries and a new maximum of 10, three removals drop the original entries 0 to 2
                ' and keep entries 3 to 12.
                If lRecentCompares.Count > iMaxRecentCompares Then
                    While lRecentCompares.Count > iMaxRecentCompares
                        lRecentCompares.RemoveAt(0)
                    End While
                End If
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the grid but not XmlIgnore, so the list of compare strings is written along
        ''' with the other settings.
        ''' </summary>
        <Browsable(False)> _
        Public Property RecentCompares As List(Of String)
            Get
                Return lRecentCompares
            End Get
            Set(value As List(Of String))
                ' Stores the reference it is given without copying it or trimming it to
                ' MaxRecentCompares. Changes the caller later makes to that list show up here.
                lRecentCompares = value
            End Set
        End Property

        <Description("Clear recent data sources list."), DisplayName("Clear Recent Data Sources"), Category("Recent Lists"), XmlIgnore(), [ReadOnly](False)> _
        Public Property ClearRecentDataSources As Boolean
            Get
                ' Like ClearRecentCompares, this flag is excluded from XML and comes back False
                ' after an XML load.
                Return bClearRecentDataSources
            End Get
            Set(value As Boolean)
                bClearRecentDataSources = value
            End Set
        End Property

        <Description("Maximum number of items in recent data sources list."), DisplayName("Max Recent Data Sources"), Category("Recent Lists"), [ReadOnly](False)> _
        Public Property MaxRecentDataSources As Integer
            Get
                Return iMaxRecentDataSources
            End Get
            Set(value As Integer)
                ' Same clamp and trim as MaxRecentCompares. For example, a maximum of 0 removes
                ' every stored data source.
                If value < 0 Then value = 0
                iMaxRecentDataSources = value
                If lRecentDataSources.Count > iMaxRecentDataSources Then
                    While lRecentDataSources.Count > iMaxRecentDataSources
                        lRecentDataSources.RemoveAt(0)
                    End While
                End If
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the DataSettings list out of XML. An object built by XML deserialization
        ''' therefore starts with the empty list from the field initializer.
        ''' </summary>
        <Browsable(False), XmlIgnore()> _
        Public Property RecentDataSources As List(Of DataSettings)
            Get
                Return lRecentDataSources
            End Get
            Set(value As List(Of DataSettings))
                lRecentDataSources = value
            End Set
        End Property

        '' Application Menu
        <DisplayName("ButtonColor"), Description("Set the color of the application menu button color."), Category("Application Menu"), [ReadOnly](False)> _
        Public Property ApplicationMenuButtonColor As ColoredButton
            Get
                ' Holds a C1Ribbon ColoredButton enum value and returns it unchanged. No range
                ' check is made.
                Return eApplicationMenuButtonColor
            End Get
            Set(value As ColoredButton)
                eApplicationMenuButtonColor = value
            End Set
        End Property

        '' Table
        <DisplayName("Allow Add New"), Description("Allow adding new rows in the table."), Category("Table"), [ReadOnly](False)> _
        Public Property TableAllowAddNew As Boolean
            Get
                Return bTableAllowAddNew
            End Get
            Set(value As Boolean)
                bTableAllowAddNew = value
            End Set
        End Property

        <DisplayName("Allow Delete"), Description("Allow deleting rows in the table."), Category("Table"), [ReadOnly](False)> _
        Public Property TableAllowDelete As Boolean
            Get
                Return bTableAllowDelete
            End Get
            Set(value As Boolean)
                bTableAllowDelete = value
            End Set
        End Property

        <DisplayName("Allow Editing"), Description("Allow editing rows in the table."), Category("Table"), [ReadOnly](False)> _
        Public Property TableAllowEditing As Boolean
            Get
                Return bTableAllowEditing
            End Get
            Set(value As Boolean)
                bTableAllowEditing = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the table font to the grid as a Font. It is built on each read from
        ''' sTableFontFamily and dTableFontSize, while the Browsable(False) family, size and style
        ''' properties are what gets serialized.
        ''' </summary>
        <DisplayName("Font Family"), Description("Set the table font family."), Category("Table"), [ReadOnly](False), XmlIgnore()> _
        Public Property TableFont As Font
            Get
                ' Each read creates a new Font object from the stored family and size.
                Try
                    Return New Font(sTableFontFamily, dTableFontSize)
                Catch ex As Exception
                    ' If the Font constructor throws, for example for a stored size of 0 or less,
                    ' the fields are reset to Verdana 9. The reset stays in the object, so the
                    ' fallback is what gets saved next.
                    sTableFontFamily = "Verdana"
                    dTableFontSize = 9.0F
                    Return New Font(sTableFontFamily, dTableFontSize)
                End Try
            End Get
            Set(value As Font)
                ' Only the family name and size are copied. The style bits are rebuilt below from
                ' the flags of the given font.
                sTableFontFamily = value.FontFamily.Name
                dTableFontSize = value.Size
                ' The Bold check assigns iTableFontStyle, and the later checks OR into it. For
                ' example, with a bold italic font whose family offers every style: Bold sets 1,
                ' Italic gives 1 Or 2 = 3, and Underline and Strikeout each add 0. The result is
                ' 3.
                If value.FontFamily.IsStyleAvailable(FontStyle.Bold) Then iTableFontStyle = CInt(If(value.Bold, FontStyle.Bold, FontStyle.Regular))
                If value.FontFamily.IsStyleAvailable(FontStyle.Italic) Then iTableFontStyle = (iTableFontStyle Or CInt(If(value.Italic, FontStyle.Italic, FontStyle.Regular)))
                If value.FontFamily.IsStyleAvailable(FontStyle.Underline) Then iTableFontStyle = (iTableFontStyle Or CInt(If(value.Underline, FontStyle.Underline, FontStyle.Regular)))
                If value.FontFamily.IsStyleAvailable(FontStyle.Strikeout) Then iTableFontStyle = (iTableFontStyle Or CInt(If(value.Strikeout, FontStyle.Strikeout, FontStyle.Regular)))
            End Set
        End Property

        ''' <summary>
        ''' TableFontFamily, TableFontSize and TableFontStyle are the serialized form of the table
        ''' font, hidden from the grid and edited there through TableFont.
        ''' </summary>
        <Browsable(False)> _
        Public Property TableFontFamily As String
            Get
                Return sTableFontFamily
            End Get
            Set(value As String)
                sTableFontFamily = value
            End Set
        End Property

        <Browsable(False)> _
        Public Property TableFontSize As Single
            Get
                Return dTableFontSize
            End Get
            Set(value As Single)
                dTableFontSize = value
            End Set
        End Property

        ''' <summary>
        ''' Accepts any integer without checking that it is a valid FontStyle combination.
        ''' </summary>
        <Browsable(False)> _
        Public Property TableFontStyle As Integer
            Get
                Return iTableFontStyle
            End Get
            Set(value As Integer)
                iTableFontStyle = value
            End Set
        End Property

        <Description("Set the row data table font size.  Set to -1 to match main table."), DisplayName("Row Data Font Size"), [ReadOnly](False), Category("Table")> _
        Public Property RowDataFontSize As Single
            Get
                Return dRowDataFontSize
            End Get
            Set(value As Single)
                ' Stored exactly as given. This class does not check the value or act on the -1
                ' setting described in the attribute.
                dRowDataFontSize = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Holds comparison switches plus seven result colors. Each color has a hidden Saved string
    ''' property that is serialized and a grid-visible Color property marked XmlIgnore that converts
    ''' to and from it.
    ''' </summary>
    <Serializable()> _
    Public Class CompareOptions

        ''' <summary>
        ''' Defaults to True, which under the property description means comparing data source 1 to
        ''' data source 2.
        ''' </summary>
        Private bCompareDirection1To2 As Boolean = True
        ''' <summary>
        ''' The default delimiter is a tilde. Any string is accepted, including an empty one.
        ''' </summary>
        Private sKeyDelimiter As String = "~"
        Private bReportErrors As Boolean = True
        Private bReportEqual As Boolean = True
        Private bReportUnequal As Boolean = True
        ''' <summary>
        ''' Both empty-to-null conversions default to False, while all the report switches default
        ''' to True.
        ''' </summary>
        Private bSource1ConvertEmptyToNull As Boolean = False
        Private bReportSource1Only As Boolean = True
        Private bSource2ConvertEmptyToNull As Boolean = False
        Private bReportSource2Only As Boolean = True
        ''' <summary>
        ''' Every default saved color is a known color name, so a new instance resolves its colors
        ''' through Color.FromName and not through the number path.
        ''' </summary>
        Private sSavedEqualColor As String = "DeepSkyBlue"
        Private sSavedSource1OnlyColor As String = "SpringGreen"
        Private sSavedSource2OnlyColor As String = "Gold"
        Private sSavedUnequalSource1Color As String = "LightYellow"
        Private sSavedUnequalSource2Color As String = "LightCyan"
        Private sSavedChangeColor As String = "Fuchsia"
        Private sSavedErrorColor As String = "Red"

        ' Compare
        <Description("Compare data source 1 to data source 2 = True; Compare data source 2 to data source 1 = False."), DisplayName("Compare 1 To 2"), Category("Compare")> _
        Public Property CompareDirection1To2 As Boolean
            Get
                Return bCompareDirection1To2
            End Get
            Set(value As Boolean)
                bCompareDirection1To2 = value
            End Set
        End Property

        <Description("Default key delimiter."), DisplayName("Key Delimiter"), Category("Compare")> _
        Public Property KeyDelimiter As String
            Get
                Return sKeyDelimiter
            End Get
            Set(value As String)
                sKeyDelimiter = value
            End Set
        End Property

        <Description("Show errors in comparison report."), DisplayName("Report Errors"), Category("Compare")> _
        Public Property ReportErrors As Boolean
            Get
                Return bReportErrors
            End Get
            Set(value As Boolean)
                bReportErrors = value
            End Set
        End Property

        <Description("Show equal records in comparison report."), DisplayName("Report Equal"), Category("Compare")> _
        Public Property ReportEqual As Boolean
            Get
                Return bReportEqual
            End Get
            Set(value As Boolean)
                bReportEqual = value
            End Set
        End Property

        <Description("Show unequal records in comparison report."), DisplayName("Report Unequal"), Category("Compare")> _
        Public Property ReportUnequal As Boolean
            Get
                Return bReportUnequal
            End Get
            Set(value As Boolean)
                bReportUnequal = value
            End Set
        End Property

        ' Data Source 1
        <Description("Convert data source 1 empty strings to null (rarely needed)."), DisplayName("Convert Source 1 Empty to Null"), Category("Data Source 1")> _
        Public Property Source1ConvertEmptyToNull As Boolean
            Get
                Return bSource1ConvertEmptyToNull
            End Get
            Set(value As Boolean)
                bSource1ConvertEmptyToNull = value
            End Set
        End Property

        <Description("Show data source 1 only records in comparison report."), DisplayName("Report Source 1 Only"), Category("Data Source 1")> _
        Public Property ReportSource1Only As Boolean
            Get
                Return bReportSource1Only
            End Get
            Set(value As Boolean)
                bReportSource1Only = value
            End Set
        End Property

        ' Data Source 2
        <Description("Convert data source 2 empty strings to null (rarely needed)."), DisplayName("Convert Source 2 Empty to Null"), Category("Data Source 2")> _
        Public Property Source2ConvertEmptyToNull As Boolean
            Get
                Return bSource2ConvertEmptyToNull
            End Get
            Set(value As Boolean)
                bSource2ConvertEmptyToNull = value
            End Set
        End Property

        <Description("Show data source 2 only records in comparison report."), DisplayName("Report Source 2 Only"), Category("Data Source 2")> _
        Public Property ReportSource2Only As Boolean
            Get
                Return bReportSource2Only
            End Get
            Set(value As Boolean)
                bReportSource2Only = value
            End Set
        End Property

        ' Data Colors
        <Browsable(False)> _
        Public Property SavedEqualColor As String
            Get
                ' Returns the raw stored string, which is either a KnownColor name or an ARGB
                ' integer written as text.
                Return sSavedEqualColor
            End Get
            Set(value As String)
                sSavedEqualColor = value
            End Set
        End Property

        <Description("Equal row background color"), DisplayName("Equal Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property EqualColor As Color
            Get
                ' Color.FromName gives a known color only when the string names a KnownColor
                ' member. Otherwise the string is read as an integer ARGB value through CInt. For
                ' example, "-16776961" becomes opaque blue with A=255, R=0, G=0, B=255. A string
                ' that is neither a name nor a number makes CInt throw.
                Dim oColor As New Color
                oColor = Color.FromName(sSavedEqualColor)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedEqualColor))
                End If
            End Get
            Set(value As Color)
                ' IsKnownColor is True only for colors created from a name, such as
                ' Color.DeepSkyBlue, and those are stored by name. Color.FromArgb(255, 0, 191,
                ' 255) has the same channels but is not a known color, so it is stored as the
                ' number "-16728065".
                If value.IsKnownColor Then
                    sSavedEqualColor = value.ToKnownColor().ToString
                Else
                    sSavedEqualColor = value.ToArgb.ToString
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SavedSource1OnlyColor As String
            Get
                Return sSavedSource1OnlyColor
            End Get
            Set(value As String)
                ' Stored as given with no check. A bad string only fails later, when
                ' Source1OnlyColor is read.
                sSavedSource1OnlyColor = value
            End Set
        End Property

        <Description("Data Source 1 Only row background color"), DisplayName("Source 1 Only Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property Source1OnlyColor As Color
            Get
                ' Same lookup as EqualColor. The default "SpringGreen" resolves by name, and any
                ' other text must parse as an integer.
                Dim oColor As New Color
                oColor = Color.FromName(sSavedSource1OnlyColor)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedSource1OnlyColor))
                End If
            End Get
            Set(value As Color)
                If value.IsKnownColor Then
                    ' Known colors, including system colors such as SystemColors.Control, are
                    ' stored as their KnownColor name, for example "Control". That name resolves
                    ' back through FromName on the next read.
                    sSavedSource1OnlyColor = value.ToKnownColor().ToString
                Else
                    ' ToArgb keeps the alpha channel. For example, Color.FromArgb(128, 255, 0, 0)
                    ' is stored as "-2130771968", and reading it back gives the same
                    ' half-transparent red.
                    sSavedSource1OnlyColor = value.ToArgb.ToString
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SavedSource2OnlyColor As String
            Get
                Return sSavedSource2OnlyColor
            End Get
            Set(value As String)
                sSavedSource2OnlyColor = value
            End Set
        End Property

        <Description("Data Source 2 Only row background color"), DisplayName("Source 2 Only Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property Source2OnlyColor As Color
            Get
                ' Default "Gold" resolves by name. A stored numeric string goes through FromArgb,
                ' which gives back the same ARGB value the setter wrote.
                Dim oColor As New Color
                oColor = Color.FromName(sSavedSource2OnlyColor)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedSource2OnlyColor))
                End If
            End Get
            Set(value As Color)
                If value.IsKnownColor Then
                    sSavedSource2OnlyColor = value.ToKnownColor().ToString
                Else
                    ' For example, Color.FromArgb(255, 255, 0, 0) is stored as "-65536" because it
                    ' is not a named color, even though it equals Red in value.
                    sSavedSource2OnlyColor = value.ToArgb.ToString
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SavedUnequalSource1Color As String
            Get
                Return sSavedUnequalSource1Color
            End Get
            Set(value As String)
                sSavedUnequalSource1Color = value
            End Set
        End Property

        <Description("Unequal Data Source 1 row background color"), DisplayName("Unequal Source 1 Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property UnequalSource1Color As Color
            Get
                Dim oColor As New Color
                ' Reads the stored string back in the same way as the other color properties, with
                ' "LightYellow" as the default name.
                oColor = Color.FromName(sSavedUnequalSource1Color)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedUnequalSource1Color))
                End If
            End Get
            Set(value As Color)
                If value.IsKnownColor Then
                    sSavedUnequalSource1Color = value.ToKnownColor().ToString
                Else
                    ' For example, Color.FromArgb(255, 255, 255, 224) is stored as "-32", since a
                    ' fully opaque color gives a negative Int32 from ToArgb.
                    sSavedUnequalSource1Color = value.ToArgb.ToString
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SavedUnequalSource2Color As String
            Get
                Return sSavedUnequalSource2Color
            End Get
            Set(value As String)
                sSavedUnequalSource2Color = value
            End Set
        End Property

        <Description("Unequal Data Source 2 row background color"), DisplayName("Unequal Source 2 Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property UnequalSource2Color As Color
            Get
                Dim oColor As New Color
                ' Default "LightCyan" resolves by name. A numeric string such as "-2031617" gives
                ' A=255, R=224, G=255, B=255.
                oColor = Color.FromName(sSavedUnequalSource2Color)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedUnequalSource2Color))
                End If
            End Get
            Set(value As Color)
                If value.IsKnownColor Then
                    sSavedUnequalSource2Color = value.ToKnownColor().ToString
                Else
                    ' Color.FromArgb(255, 224, 255, 255) is stored as "-2031617", while
                    ' Color.LightCyan with the same channels is stored as "LightCyan".
                    sSavedUnequalSource2Color = value.ToArgb.ToString
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SavedChangeColor As String
            Get
                Return sSavedChangeColor
            End Get
            Set(value As String)
                sSavedChangeColor = value
            End Set
        End Property

        ''' <summary>
        ''' Applies to single changed cells rather than whole rows, but uses the same stored-string
        ''' conversion as the row colors.
        ''' </summary>
        <Description("Changed value cell background color"), DisplayName("Changed Value Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property ChangeColor As Color
            Get
                Dim oColor As New Color
                ' Default "Fuchsia" resolves by name. A numeric string such as "-65281" gives
                ' opaque R=255, G=0, B=255.
                oColor = Color.FromName(sSavedChangeColor)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedChangeColor))
                End If
            End Get
            Set(value As Color)
                If value.IsKnownColor Then
                    sSavedChangeColor = value.ToKnownColor().ToString
                Else
                    ' For example, Color.FromArgb(255, 255, 0, 255) is stored as "-65281".
                    sSavedChangeColor = value.ToArgb.ToString
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SavedErrorColor As String
            Get
                Return sSavedErrorColor
            End Get
            Set(value As String)
                ' Stored as given. The string is only parsed when ErrorColor is read.
                sSavedErrorColor = value
            End Set
        End Property

        <Description("Error 2 row background color"), DisplayName("Error Color"), Category("Compare Results"), XmlIgnore()> _
        Public Property ErrorColor As Color
            Get
                Dim oColor As New Color
                ' Default "Red" resolves by name. "-65536" gives the same channels through
                ' FromArgb, but the result does not report itself as a known color.
                oColor = Color.FromName(sSavedErrorColor)
                If oColor.IsKnownColor Then
                    Return oColor
                Else
                    Return Color.FromArgb(CInt(sSavedErrorColor))
                End If
            End Get
            Set(value As Color)
                If value.IsKnownColor Then
                    ' Choosing a named color in the grid stores its name, for example "Red".
                    ' Choosing a custom color stores its ARGB integer, so both forms can appear in
                    ' saved settings.
                    sSavedErrorColor = value.ToKnownColor().ToString
                Else
                    sSavedErrorColor = value.ToArgb.ToString
                End If
            End Set
        End Property

    End Class

End Namespace
