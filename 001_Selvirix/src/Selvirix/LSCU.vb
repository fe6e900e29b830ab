''' <summary>
''' Constants that the data tab control (ucData) uses unqualified. The module sits in the global
''' namespace, where ucData.6's Imports LSCU and the unqualified uses find it.
''' </summary>
Public Module LSCU

    ''' <summary>
    ''' Separators of the column lists (",A,B,") and of the qualified column IDs ("S.T.C") that the
    ''' data tree builds.
    ''' </summary>
    Public Const NORMAL_OBJECT_DELIMITER_COMMA As String = ","
    Public Const NORMAL_OBJECT_DELIMITER_DOT As String = "."

    ''' <summary>
    ''' Marker put in place of a column's used-column list when no further column is left to drill
    ''' into.
    ''' </summary>
    Public Const STR_NULL_STRING As String = "STR_NULL_STRING"

    ''' <summary>
    ''' SQL pieces of the data tree's table and value queries: the first condition follows
    ''' STR_WHERE, each further one STR_AND.
    ''' </summary>
    Public Const STR_SELECT As String = "SELECT "
    Public Const STR_FROM As String = " FROM "
    Public Const STR_WHERE As String = " WHERE "
    Public Const STR_AND As String = " AND "

    ''' <summary>
    ''' Full type names of the tags of table and value nodes, compared with Tag.GetType().FullName.
    ''' </summary>
    Public Const CSTTABLE_NAME As String = "TALBETOR.CDataTable"
    Public Const CSTVALUE_NAME As String = "TALBETOR.CDataValue"

    ''' <summary>
    ''' Names of the schema collections that DataUtils.GetBasicSchemaCollections puts in the tab's
    ''' DataSet.
    ''' </summary>
    Public Const CSTDATATYPES_NAME As String = "DataTypes"
    Public Const CSTDATACOLUMN_NAME As String = "Columns"
    Public Const CSTDATAVIEWCOLUMN_NAME As String = "ViewColumns"

    ''' <summary>
    ''' .NET type names of the DataTypes schema: the SQL Server bit type, the fallback for a column
    ''' whose type is not found, and the four MySQL types whose literals are quoted.
    ''' </summary>
    Public Const STR_BIT_TYPE As String = "System.Boolean"
    Public Const STR_LITERAL_TYPE_STRING As String = "System.String"
    Public Const STR_MYSQL_QUOTED_TYPE1 As String = "System.String"
    Public Const STR_MYSQL_QUOTED_TYPE2 As String = "System.DateTime"
    Public Const STR_MYSQL_QUOTED_TYPE3 As String = "System.TimeSpan"
    Public Const STR_MYSQL_QUOTED_TYPE4 As String = "System.Guid"

    ''' <summary>
    ''' Literal prefix and suffix for quoted values.
    ''' </summary>
    Public Const DOUBLE_QUOTE As String = """"

    ''' <summary>
    ''' Keys of the tree image list (CImageResources.imgTreeView): column nodes, closed and open
    ''' folders, and table nodes.
    ''' </summary>
    Public Const STR_IMAGE_DATACOLUMN As String = "attribute"
    Public Const constTreeIcon_Closed As String = "inactive"
    Public Const constTreeIcon_Open As String = "active"
    Public Const constTreeIcon_DataField As String = "jaldarelObjectTable"

    ''' <summary>
    ''' Tags of the catalog, schema and folder nodes of the source tree, and the object type of a
    ''' table as DataUtils.ExcludeDataObject names it.
    ''' </summary>
    Public Const constTreeTag_Catalog As String = "constTreeTag_Catalog"
    Public Const constTreeTag_Schema As String = "constTreeTag_Schema"
    Public Const constTreeTag_Folder As String = "constTreeTag_Folder"
    Public Const constTreeTag_DataField As String = "TABLE"

    ''' <summary>
    ''' Key, resource key and tag of the placeholder node of a tree with no data source.
    ''' </summary>
    Public Const msSchema As String = "msSchema"

    ''' <summary>
    ''' Extended properties of the copied table: the table flag that some column carries a format,
    ''' and the column's format text, as CCompare reads them.
    ''' </summary>
    Public Const msDataSourceField As String = "ColumnHasSQLFunctions"
    Public Const msFormatField As String = "SQLFunctions"

    ''' <summary>
    ''' Separator between the product name and the caption of a message box.
    ''' </summary>
    Public Const msMessageCaption As String = " "

    ''' <summary>
    ''' Names of the row data toolbar buttons for hiding empty values and for word wrap.
    ''' </summary>
    Public Const csHideRowDataNullValues As String = "cmdDataPropertiesOpen"
    Public Const csRowDataWordWrap As String = "cmdDataInventoryOpen"

    ''' <summary>
    ''' Labels of the column properties edited in the property panel (GridColumnLayout and its
    ''' font), and the text of a True value there.
    ''' </summary>
    Public Const TALBETORCaption As String = "Caption"
    Public Const TALBETORFont As String = "Font"
    Public Const TALBETORFontFamily As String = "Name"
    Public Const TALBETORFontSize As String = "Size"
    Public Const TALBETORFontStyleBold As String = "Bold"
    Public Const TALBETORFontStyleItalic As String = "Italic"
    Public Const TALBETORFontStyleStrikeOut As String = "Strikeout"
    Public Const TALBETORFontStyleUnderline As String = "Underline"
    Public Const TALBETORFormat As String = "Format"
    Public Const TALBETORVisible As String = "Visible"
    Public Const TALBETORTrue As String = "True"

    ''' <summary>
    ''' Key, resource key and tag of the placeholder node of an expression tree with no
    ''' expressions; the full type name of an expression tag; the name of the navigation panel that
    ''' holds the column property editor.
    ''' </summary>
    Public Const cNodeExpression As String = "NoExpressions"
    Public Const cObjExpression As String = "TALBETOR.Expression"
    Public Const cNavPropertyLinks As String = "pnlDataMapView"

    ''' <summary>
    ''' Opening of the count part of a value node's text, and the tag of the action button that
    ''' loads the selected node.
    ''' </summary>
    Public Const LBL_COUNT As String = " ("
    Public Const LBL_LOADALL As String = "SearchControl_Button_Search"

End Module
