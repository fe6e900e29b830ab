' Supplies named, localized text strings that are read from an embedded resource set through a
' single shared ResourceManager. Every string property goes through the ResourceManager property.
' On first use, that property builds one manager from this class's own assembly and a base name
' taken from StringTable.GetString, and it reuses that manager afterwards. Each string property
' then asks the manager for a key, also fetched from StringTable.GetString by an integer index,
' and passes the shared resourceCulture. Callers need no particular order: the manager is created
' lazily, and Culture can be set at any time to change the language of later lookups.
Namespace A
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class CompareResources

        ''' <summary>
        ''' Shared by every property of the class; it stays Nothing until ResourceManager is first
        ''' read, then holds the one instance that all later lookups reuse.
        ''' </summary>
        Private Shared resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Nothing by default, and ResourceManager.GetString treats a Nothing culture as the
        ''' current thread's CurrentUICulture, so lookups follow the thread's UI language until
        ''' Culture is assigned.
        ''' </summary>
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Initializes a new instance of the CompareResources class.
        '''</summary>
        Friend Sub New()
            ' All members are Shared, so an instance carries no state of its own; being Friend,
            ' the constructor can only be called from code in the same assembly.
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' Lazy creation: the manager is built only when a lookup first needs it, so
                ' loading the class alone does not touch the resource data.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name comes from StringTable.GetString rather than a literal, and
                    ' the assembly is taken from this class's own type. The constructor does not
                    ' check that the named resource set exists; a mismatch surfaces later, on the
                    ' first GetString call, as a MissingManifestResourceException.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(StringTable.GetString(4069), GetType(CompareResources).Assembly)
                    ' The manager is built into a local first and assigned afterwards, so the
                    ' field is only ever set to a fully constructed manager.
                    resourceMan = temp
                End If
                ' Every read after the first returns this same cached instance, so all properties
                ' share one resource cache.
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                ' Returns Nothing until a culture has been assigned, so the value read here is not
                ' necessarily the culture the lookups actually resolve against.
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' The field is Shared, so the new value affects every later lookup by every
                ' property of this class, on every thread; assigning Nothing brings back the
                ' thread UI culture behavior.
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AllItemsProcessed() As String
            Get
                ' Pattern used by each string property: the key is fetched from StringTable by
                ' index, then ResourceManager.GetString resolves it for resourceCulture, falling
                ' back through parent cultures to the neutral resources. If no resource carries
                ' the key, the property returns Nothing.
                Return ResourceManager.GetString(StringTable.GetString(1949), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' No property caches its result; each read repeats the lookup, so a change to Culture
        ''' shows up on the very next read of any property.
        ''' </summary>
        Friend Shared ReadOnly Property and_LOWER() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2999), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareComplete() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8655), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareCompleteMsg() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2003), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompareItem() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3501), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompilingItemResultsFor() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3195), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompletedEndPhrase() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3524), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DataSourcesMatch() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3702), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Although the names pair up, this property and Unequal use separate keys, so each text
        ''' can be changed in the resources without affecting the other.
        ''' </summary>
        Friend Shared ReadOnly Property Equal() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1374), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The trailing underscore is needed because Error is a reserved word in Visual Basic and
        ''' cannot be used as a plain property name.
        ''' </summary>
        Friend Shared ReadOnly Property Error_() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1446), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorBuildingHierarchyResults() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8686), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCompareSummaryTabe() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3735), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorComparingData() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3561), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorCreatingCompareResultsDataset() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8745), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The text is returned exactly as stored in the resource set; no formatting or
        ''' substitution is applied here, so any assembling of a message with values happens in the
        ''' calling code.
        ''' </summary>
        Friend Shared ReadOnly Property ErrorDataSource1() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8814), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDataSource2() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8847), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorDataSourceData() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2597), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorGetMatchingWhereClause() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8880), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorHierarchicalResults() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(4020), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorOccuredDuringCompare() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2040), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Errors() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3689), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorTableSelectClause() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2763), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Properties are independent of one another: none relies on another having been read
        ''' first, and reading one has no effect beyond possibly creating the shared manager.
        ''' </summary>
        Friend Shared ReadOnly Property FinalizedCompareResultsDataMsg() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8935), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FinalizingCompareResultsData() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1845), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidCompareOutputSpecified() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(8996), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingSelectExpression() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2716), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoChangesOrErrors() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(9055), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareOptionsSpecified() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1578), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoCompareSettings() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1543), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataSource() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2945), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' This key is distinct from those of NoDataSource and NoDataSource2, so the three texts
        ''' can differ per culture even though they share a name stem.
        ''' </summary>
        Friend Shared ReadOnly Property NoDataSource1() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(9090), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDataSource2() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(9117), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSource1Data() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1701), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSource2Data() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1818), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ObjectsCreated() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1672), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OneToMany() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(9144), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Short fragments like this one and and_LOWER come back as bare words, which the calling
        ''' code joins with other text; their spacing and case depend entirely on the stored
        ''' resource value.
        ''' </summary>
        Friend Shared ReadOnly Property Only() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(9163), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingEqualRecordsFor() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3018), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingItem() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(2970), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingSource1OnlyRecordsFor() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3069), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingSource2OnlyRecordsFor() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3132), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProcessingUnequalRecordsFor() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(3355), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RetrievedDataSource1Msg() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1728), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RetrievedDataSource2Msg() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1902), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RetrievingDataSource1() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1629), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RetrievingDataSource2() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1775), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Source1 and Source2 resolve through the same manager and culture as every other
        ''' property, so switching Culture switches both labels together.
        ''' </summary>
        Friend Shared ReadOnly Property Source1() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1508), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Source1Only() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1385), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Source2() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1523), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Source2Only() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1408), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SourceBoth() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1459), resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A culture missing this key falls back to the neutral resource value instead of failing,
        ''' so partial translations still return text.
        ''' </summary>
        Friend Shared ReadOnly Property TotalTime() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1984), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Unequal() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(1431), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnequalSource1() As String
            Get
                Return ResourceManager.GetString(StringTable.GetString(9172), resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnequalSource2() As String
            Get
                ' To add a string, copy this pattern with a new key index. The key must exist in
                ' the resource set named by the base name, or the new property returns Nothing.
                Return ResourceManager.GetString(StringTable.GetString(9201), resourceCulture)
            End Get
        End Property
    End Class
End Namespace
