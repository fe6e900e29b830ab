' Exposes localized text as Shared read-only String properties, each of which asks the class's
' ResourceManager for one fixed key under resourceCulture and returns whatever comes back. Nothing
' is cached in this class, so every property read performs a new lookup, and a change to
' resourceCulture between reads shows up on the next read. The lookup depends only on the key
' literal inside each getter, not on the property name. A key absent from every culture's
' resources yields Nothing rather than an exception, so callers that display these strings must
' tolerate Nothing.
Namespace My.Resources
Partial Friend Class Resources

    ''' <summary>
    ''' f_GettingStarted_3 is the first of the f_-prefixed keys. Each f_ property is an independent
    ''' lookup and none reads another, so the numeric suffixes only tell keys apart and impose no
    ''' order the code enforces.
    ''' </summary>
    Friend Shared ReadOnly Property f_GettingStarted_3() As String
        Get
            ' When resourceCulture is Nothing, GetString resolves against the current thread's UI
            ' culture. Otherwise it searches that culture, then its parent cultures, then the
            ' neutral resources, and returns the first match it finds.
            Return ResourceManager.GetString("f_GettingStarted_3", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' f_Options_1 and f_Options_2 are separate keys. Adding an f_Options_3 needs both a new
    ''' resource entry and a new property, because nothing here enumerates keys by number.
    ''' </summary>
    Friend Shared ReadOnly Property f_Options_1() As String
        Get
            ' If the entry named f_Options_1 exists but holds a non-string object, such as an
            ' image, GetString throws InvalidOperationException instead of returning Nothing.
            Return ResourceManager.GetString("f_Options_1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property f_Options_2() As String
        Get
            Return ResourceManager.GetString("f_Options_2", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Being Shared, the property needs no instance of Resources. Being Friend, it can be reached
    ''' only from code in the same assembly.
    ''' </summary>
    Friend Shared ReadOnly Property f_RowData_1() As String
        Get
            Return ResourceManager.GetString("f_RowData_1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property f_RowData_2() As String
        Get
            Return ResourceManager.GetString("f_RowData_2", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The three f_Search keys are fetched one at a time. A caller that joins them with &amp; gets
    ''' an empty piece for a missing key rather than an error, because VB treats Nothing as an empty
    ''' string in concatenation.
    ''' </summary>
    Friend Shared ReadOnly Property f_Search_1() As String
        Get
            Return ResourceManager.GetString("f_Search_1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property f_Search_2() As String
        Get
            Return ResourceManager.GetString("f_Search_2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property f_Search_3() As String
        Get
            Return ResourceManager.GetString("f_Search_3", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key spells SQL in capitals. ResourceManager matches names case-sensitively unless its
    ''' IgnoreCase property is set, so a resource named f_SqlEditor_1 would not be found and this
    ''' property would return Nothing.
    ''' </summary>
    Friend Shared ReadOnly Property f_SQLEditor_1() As String
        Get
            Return ResourceManager.GetString("f_SQLEditor_1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property f_SQLEditor_2() As String
        Get
            Return ResourceManager.GetString("f_SQLEditor_2", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' From here to the end of the class, the properties are listed alphabetically by key, ignoring
    ''' case, just as the f_ block before them is. The order only makes entries easy to locate; the
    ''' lookup does not depend on a property's position.
    ''' </summary>
    Friend Shared ReadOnly Property Features() As String
        Get
            ' If no resource set can be found even for the neutral culture, GetString raises
            ' MissingManifestResourceException instead of returning Nothing. A culture-specific
            ' set that lacks a key just falls back, but a missing neutral set fails every
            ' property.
            Return ResourceManager.GetString("Features", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Callers reach this as Resources.File inside the My.Resources namespace, or by its fully
    ''' qualified name elsewhere in the assembly.
    ''' </summary>
    Friend Shared ReadOnly Property File() As String
        Get
            Return ResourceManager.GetString("File", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Filter() As String
        Get
            Return ResourceManager.GetString("Filter", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Several label keys here have a matching Desc key, such as FilterAdvanced and
    ''' FilterAdvancedDesc, and each is fetched separately. The code keeps no link between the two,
    ''' so renaming one resource entry leaves its partner untouched.
    ''' </summary>
    Friend Shared ReadOnly Property FilterAdvanced() As String
        Get
            Return ResourceManager.GetString("FilterAdvanced", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterAdvancedDesc() As String
        Get
            Return ResourceManager.GetString("FilterAdvancedDesc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterAndSort() As String
        Get
            Return ResourceManager.GetString("FilterAndSort", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterApply() As String
        Get
            Return ResourceManager.GetString("FilterApply", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterClear() As String
        Get
            Return ResourceManager.GetString("FilterClear", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' GetString returns the stored text as it is. Any placeholders inside it are filled by a
    ''' caller, for example through String.Format, and never by this property.
    ''' </summary>
    Friend Shared ReadOnly Property FilteredRowCount() As String
        Get
            Return ResourceManager.GetString("FilteredRowCount", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterRemove() As String
        Get
            Return ResourceManager.GetString("FilterRemove", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterRemoveDesc() As String
        Get
            Return ResourceManager.GetString("FilterRemoveDesc", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' FilterSelectionContains, FilterSelectionEqual, FilterSelectionNotContains and
    ''' FilterSelectionNotEqual, along with FilterSelectionDesc, are read independently. Nothing in
    ''' this class maps them to comparison operations.
    ''' </summary>
    Friend Shared ReadOnly Property FilterSelectionContains() As String
        Get
            Return ResourceManager.GetString("FilterSelectionContains", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterSelectionDesc() As String
        Get
            Return ResourceManager.GetString("FilterSelectionDesc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterSelectionEqual() As String
        Get
            Return ResourceManager.GetString("FilterSelectionEqual", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterSelectionNotContains() As String
        Get
            Return ResourceManager.GetString("FilterSelectionNotContains", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterSelectionNotEqual() As String
        Get
            Return ResourceManager.GetString("FilterSelectionNotEqual", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterSortAdvanced() As String
        Get
            Return ResourceManager.GetString("FilterSortAdvanced", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FilterToggle() As String
        Get
            Return ResourceManager.GetString("FilterToggle", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each read repeats the lookup. A caller that needs the same text many times, such as inside a
    ''' loop, can store the result in a local variable once.
    ''' </summary>
    Friend Shared ReadOnly Property FinalizingData() As String
        Get
            Return ResourceManager.GetString("FinalizingData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FinalizingDataForTable() As String
        Get
            Return ResourceManager.GetString("FinalizingDataForTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Find() As String
        Get
            Return ResourceManager.GetString("Find", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The underscore is part of the key, so the resource entry must be named Find_Options exactly.
    ''' </summary>
    Friend Shared ReadOnly Property Find_Options() As String
        Get
            Return ResourceManager.GetString("Find_Options", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key literal is FindandReplace, with a lowercase "and", unlike the property name. The
    ''' resource entry must match the literal's case, because ResourceManager compares names
    ''' case-sensitively unless IgnoreCase is enabled.
    ''' </summary>
    Friend Shared ReadOnly Property FindAndReplace() As String
        Get
            Return ResourceManager.GetString("FindandReplace", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FindDesc() As String
        Get
            Return ResourceManager.GetString("FindDesc", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Findfromcursor, Findfromtop and Findwhat use lowercase after "Find" in both the property
    ''' name and the key. Renaming the property to another casing leaves the lookup unchanged unless
    ''' the literal is edited too.
    ''' </summary>
    Friend Shared ReadOnly Property Findfromcursor() As String
        Get
            Return ResourceManager.GetString("Findfromcursor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Findfromtop() As String
        Get
            Return ResourceManager.GetString("Findfromtop", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FindNext() As String
        Get
            Return ResourceManager.GetString("FindNext", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FindResults() As String
        Get
            Return ResourceManager.GetString("FindResults", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Findwhat() As String
        Get
            Return ResourceManager.GetString("Findwhat", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property First() As String
        Get
            Return ResourceManager.GetString("First", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Folder() As String
        Get
            Return ResourceManager.GetString("Folder", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FoldersOnly() As String
        Get
            Return ResourceManager.GetString("FoldersOnly", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Form() As String
        Get
            Return ResourceManager.GetString("Form", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FormatOptions() As String
        Get
            Return ResourceManager.GetString("FormatOptions", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FromTheList() As String
        Get
            Return ResourceManager.GetString("FromTheList", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Functions() As String
        Get
            Return ResourceManager.GetString("Functions", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property General() As String
        Get
            Return ResourceManager.GetString("General", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GetFolder() As String
        Get
            Return ResourceManager.GetString("GetFolder", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GettingStarted() As String
        Get
            Return ResourceManager.GetString("GettingStarted", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' As with Find_Options, the trailing underscore belongs to the key literal, and the resource
    ''' entry has to carry it.
    ''' </summary>
    Friend Shared ReadOnly Property GoTo_() As String
        Get
            Return ResourceManager.GetString("GoTo_", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Nine GoTo keys run from GoTo_ through GoToViewResults. Each one returns Nothing on its own
    ''' if its entry is missing, and a failed lookup never affects the others.
    ''' </summary>
    Friend Shared ReadOnly Property GoToCompareData() As String
        Get
            Return ResourceManager.GetString("GoToCompareData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToMapData() As String
        Get
            Return ResourceManager.GetString("GoToMapData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToNextStep() As String
        Get
            Return ResourceManager.GetString("GoToNextStep", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToPreviousStep() As String
        Get
            Return ResourceManager.GetString("GoToPreviousStep", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToSelectCompareType() As String
        Get
            Return ResourceManager.GetString("GoToSelectCompareType", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToSelectDataToCompare() As String
        Get
            Return ResourceManager.GetString("GoToSelectDataToCompare", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToStartCompare() As String
        Get
            Return ResourceManager.GetString("GoToStartCompare", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GoToViewResults() As String
        Get
            Return ResourceManager.GetString("GoToViewResults", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GroupBy() As String
        Get
            Return ResourceManager.GetString("GroupBy", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HasErrorsOrChanges() As String
        Get
            Return ResourceManager.GetString("HasErrorsOrChanges", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HasHeader() As String
        Get
            Return ResourceManager.GetString("HasHeader", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HasUnknownStatus() As String
        Get
            Return ResourceManager.GetString("HasUnknownStatus", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' For example, with resourceCulture set to fr-CA, the lookup for Help tries fr-CA, then fr,
    ''' then the neutral resources, and returns the first value it finds.
    ''' </summary>
    Friend Shared ReadOnly Property Help() As String
        Get
            Return ResourceManager.GetString("Help", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HideAll() As String
        Get
            Return ResourceManager.GetString("HideAll", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HideNullValues() As String
        Get
            Return ResourceManager.GetString("HideNullValues", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HideSQLEditor() As String
        Get
            Return ResourceManager.GetString("HideSQLEditor", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HideStepsSidebar() As String
        Get
            Return ResourceManager.GetString("HideStepsSidebar", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HideUnhideColumns() As String
        Get
            Return ResourceManager.GetString("HideUnhideColumns", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Hierarchical and HierarchicalData are separate entries. A lookup needs the whole name, so
    ''' the shorter key never matches the longer one as a prefix.
    ''' </summary>
    Friend Shared ReadOnly Property Hierarchical() As String
        Get
            Return ResourceManager.GetString("Hierarchical", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property HierarchicalData() As String
        Get
            Return ResourceManager.GetString("HierarchicalData", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' With resourceCulture left as Nothing and the thread's UI culture set to de-DE, the same
    ''' search runs through de-DE, then de, then the neutral resources.
    ''' </summary>
    Friend Shared ReadOnly Property Home() As String
        Get
            Return ResourceManager.GetString("Home", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Import() As String
        Get
            Return ResourceManager.GetString("Import", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Include() As String
        Get
            Return ResourceManager.GetString("Include", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IncludeAll() As String
        Get
            Return ResourceManager.GetString("IncludeAll", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IncludeChart() As String
        Get
            Return ResourceManager.GetString("IncludeChart", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IncludeRowColFreezing() As String
        Get
            Return ResourceManager.GetString("IncludeRowColFreezing", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IncludeRowColHeaders() As String
        Get
            Return ResourceManager.GetString("IncludeRowColHeaders", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Information() As String
        Get
            Return ResourceManager.GetString("Information", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Insert() As String
        Get
            Return ResourceManager.GetString("Insert", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Instructions() As String
        Get
            Return ResourceManager.GetString("Instructions", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The series begins with the unsuffixed InstructionsMsg and continues from InstructionsMsg2 to
    ''' InstructionsMsg6. No InstructionsMsg1 key exists, so code that builds these key names from a
    ''' number must handle the first one separately.
    ''' </summary>
    Friend Shared ReadOnly Property InstructionsMsg() As String
        Get
            Return ResourceManager.GetString("InstructionsMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InstructionsMsg2() As String
        Get
            Return ResourceManager.GetString("InstructionsMsg2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InstructionsMsg3() As String
        Get
            Return ResourceManager.GetString("InstructionsMsg3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InstructionsMsg4() As String
        Get
            Return ResourceManager.GetString("InstructionsMsg4", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InstructionsMsg5() As String
        Get
            Return ResourceManager.GetString("InstructionsMsg5", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InstructionsMsg6() As String
        Get
            Return ResourceManager.GetString("InstructionsMsg6", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IntegratedSecurity() As String
        Get
            Return ResourceManager.GetString("IntegratedSecurity", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InvalidDataSource() As String
        Get
            Return ResourceManager.GetString("InvalidDataSource", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Here the digit sits inside the name, before ColNameMsg, rather than at the end as in the f_
    ''' keys. InvalidDataSource, InvalidDataSource1ColNameMsg and InvalidDataSource2ColNameMsg are
    ''' three distinct entries.
    ''' </summary>
    Friend Shared ReadOnly Property InvalidDataSource1ColNameMsg() As String
        Get
            Return ResourceManager.GetString("InvalidDataSource1ColNameMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InvalidDataSource2ColNameMsg() As String
        Get
            Return ResourceManager.GetString("InvalidDataSource2ColNameMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Inverted() As String
        Get
            Return ResourceManager.GetString("Inverted", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A culture that lacks one of IsNotSet, IsOff or IsOn falls back to its parent or to the
    ''' neutral resources for that key alone. A single screen can therefore mix languages if a
    ''' translation is incomplete.
    ''' </summary>
    Friend Shared ReadOnly Property IsNotSet() As String
        Get
            Return ResourceManager.GetString("IsNotSet", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IsOff() As String
        Get
            Return ResourceManager.GetString("IsOff", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IsOn() As String
        Get
            Return ResourceManager.GetString("IsOn", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IsValid() As String
        Get
            Return ResourceManager.GetString("IsValid", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Key() As String
        Get
            Return ResourceManager.GetString("Key", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property KeyList() As String
        Get
            Return ResourceManager.GetString("KeyList", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Label() As String
        Get
            Return ResourceManager.GetString("Label", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Last() As String
        Get
            Return ResourceManager.GetString("Last", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' LastErrorDetails and LastErrorDetailsDesc differ only by the suffix. Because they are looked
    ''' up by exact name, a typo in either literal silently returns Nothing instead of the other
    ''' string.
    ''' </summary>
    Friend Shared ReadOnly Property LastErrorDetails() As String
        Get
            Return ResourceManager.GetString("LastErrorDetails", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LastErrorDetailsDesc() As String
        Get
            Return ResourceManager.GetString("LastErrorDetailsDesc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LatestProductInfo() As String
        Get
            Return ResourceManager.GetString("LatestProductInfo", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Layouts() As String
        Get
            Return ResourceManager.GetString("Layouts", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LayoutsRemoveDesc() As String
        Get
            Return ResourceManager.GetString("LayoutsRemoveDesc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LicenseNotVerified() As String
        Get
            Return ResourceManager.GetString("LicenseNotVerified", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ListIsEmpty() As String
        Get
            Return ResourceManager.GetString("ListIsEmpty", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The property has no setter and no backing field. Its text can change only by editing the
    ''' resources or by switching culture, never by assignment at run time.
    ''' </summary>
    Friend Shared ReadOnly Property LoadData() As String
        Get
            Return ResourceManager.GetString("LoadData", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoadDistinctValues() As String
        Get
            Return ResourceManager.GetString("LoadDistinctValues", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoadingDataForTable() As String
        Get
            Return ResourceManager.GetString("LoadingDataForTable", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoadLargeValueCount() As String
        Get
            Return ResourceManager.GetString("LoadLargeValueCount", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoadManual() As String
        Get
            Return ResourceManager.GetString("LoadManual", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoadManualDesc() As String
        Get
            Return ResourceManager.GetString("LoadManualDesc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoadValuesYesNo() As String
        Get
            Return ResourceManager.GetString("LoadValuesYesNo", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Lookin() As String
        Get
            Return ResourceManager.GetString("Lookin", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The MapAllFrom keys combine the digit 1 or 2 with Desc or Msg, giving four entries. Each is
    ''' fetched on its own, so supplying only the Msg entry for one side leaves its Desc property
    ''' returning Nothing.
    ''' </summary>
    Friend Shared ReadOnly Property MapAllFrom1Desc() As String
        Get
            Return ResourceManager.GetString("MapAllFrom1Desc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MapAllFrom1Msg() As String
        Get
            Return ResourceManager.GetString("MapAllFrom1Msg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MapAllFrom2Desc() As String
        Get
            Return ResourceManager.GetString("MapAllFrom2Desc", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MapAllFrom2Msg() As String
        Get
            Return ResourceManager.GetString("MapAllFrom2Msg", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Adding a key means adding a getter here and an entry in the resources. Keeping the
    ''' alphabetical order makes duplicates easy to spot, and two parameterless properties with the
    ''' same name in one class would not compile anyway.
    ''' </summary>
    Friend Shared ReadOnly Property MapBuildRuleDesc() As String
        Get
            Return ResourceManager.GetString("MapBuildRuleDesc", resourceCulture)
        End Get
    End Property

End Class
End Namespace
