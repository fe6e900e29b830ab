Option Strict On
Option Explicit On

Imports System

Namespace A
    
    Partial Friend Class Strings
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Shared ReadOnly Property ResumeCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37514), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReturnToCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37541), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReturnToOptions() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37572), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Row() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37603), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RowData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37610), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RowView() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37625), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37640), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAs() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37649), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37662), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsCompareDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37689), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsCompareGroupDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37724), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsCompareResults() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37769), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsCompareResultsDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37810), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37859), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveAsSelectedItem() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37880), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveChanges() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37917), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveChangesMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37940), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveChangesTo() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37969), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(37996), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompareChangesMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38019), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompareChangesTo() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38062), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompareDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38103), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompareGroupDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38134), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompareResults() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38175), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveCompareResultsDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38212), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveDataSourceList() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38257), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveDataSourceListDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38294), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38339), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SavedTransform() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38356), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveMapChangesDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38385), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveRecord() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38422), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SaveSelectedItem() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38443), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Scale() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38476), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Schemas() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38487), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Search() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38502), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SearchFilter() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38515), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property sec() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38540), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38547), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectAccessDatabase() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38562), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38603), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectAnExpression() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38622), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectAnExpressionMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38659), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectCompareDirection() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38702), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectCompareObjects() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38747), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectCompareSource1() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38788), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectCompareSource2() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38829), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectCompareType() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38870), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectDataProvider() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38905), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectDataSources() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38942), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectDataToCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(38977), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectedItem() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39016), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectedRowsOnly() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39041), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectExcelWorkbook() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39074), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectExportEncoding() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39113), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectExportEncodingDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39154), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectExpressionRenameMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39203), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectFromDataSources() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39254), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectFromList() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39297), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Selection() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39326), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectObjectsToCompare() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39345), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectSavedTranform() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39390), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectServer() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39429), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectTextFolder() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39454), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectXMLFile() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39487), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Server() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39514), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SetOwnerRelationship() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39527), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Setup() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39568), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShiftLeftOneLevel() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39579), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShiftRightOneLevel() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39614), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowDataKeyColumn() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39651), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowErrorColumns() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39686), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowErrors() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39719), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39740), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowKeysColumn() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39757), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowPassword() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39786), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowRowNumberDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39811), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowSQLEditor() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39846), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ShowStepsSidebar() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39873), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sort() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39906), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortAndFilter() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39915), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortAscending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39942), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortAscendingDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(39969), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortByColumnNames() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40004), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortDescending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40039), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortDescendingDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40068), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortProfilesAscending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40105), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortRemove() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40148), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortRemoveDesc() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40169), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeColsAscending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40198), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeColsDescending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40241), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeColumnsByName() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40286), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeColumnsByPosition() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40329), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeValuesAscending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40380), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeValuesByCount() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40427), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeValuesByName() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40470), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortTreeValuesDescending() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40511), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(3288), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source1() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(1508), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source1DuplicateKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40560), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source1MissingKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40601), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source1OneToMany() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40638), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source1Only() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(1385), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source2() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(1523), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source2DuplicateKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40671), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source2MissingKeys() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40712), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source2OneToMany() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40749), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Source2Only() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(1408), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceData() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40782), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderAccess() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40803), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderExcel() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40848), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderMySQL() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40891), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderOracle() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40934), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderSavedTransform() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(40979), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderSQLServer() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(41040), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderText() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(41091), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SourceFileHeaderXML() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(41132), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SpecialMapFunctions() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(41171), resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SpecifyColumnsToCompareMsg() As String
            Get
                Return ResourceManager.GetString(StringDecoder.Decode(41210), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
