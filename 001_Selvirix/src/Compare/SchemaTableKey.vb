Imports System.Text

Namespace Compare
    ''' <summary>
    ''' Holds the three-part form of the table key, with schema, type and name but no catalog, and
    ''' uses the same immutable, value-based equality and hashing as the four-part key.
    ''' </summary>
    <DebuggerDisplay("TableSchema={TableSchema}, TableType={TableType}, TableName={TableName}")> _
    Friend NotInheritable Class SchemaTableKey(Of TSchema, TType, TName)
        Implements IEquatable(Of SchemaTableKey(Of TSchema, TType, TName))

        ''' <summary>
        ''' Because these fields are ReadOnly and set only in the constructor, the parts that feed
        ''' GetHashCode cannot be reassigned while the key sits in a hash-based collection.
        ''' </summary>
        Private ReadOnly _tableSchema As TSchema
        Private ReadOnly _tableType As TType
        Private ReadOnly _tableName As TName

        ''' <summary>
        ''' No value is validated, so a key with all three parts Nothing is valid and equals another
        ''' such key of the same type arguments.
        ''' </summary>
        Public Sub New(ByVal schema As TSchema, ByVal typeValue As TType, ByVal name As TName)
            _tableSchema = schema
            _tableType = typeValue
            _tableName = name
        End Sub

        ''' <summary>
        ''' A QualifiedTableKey passed here fails the TryCast even when its schema, type and name
        ''' match, so the three-part and four-part keys never compare equal.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            ' Other types or Nothing give False.
            Return Equals(TryCast(obj, SchemaTableKey(Of TSchema, TType, TName)))
        End Function

        ''' <summary>
        ''' The rule for each part matches the four-part key: compare schema, then type, then name,
        ''' and stop with False at the first difference.
        ''' </summary>
        Public Overloads Function Equals(ByVal val As SchemaTableKey(Of TSchema, TType, TName)) As Boolean Implements IEquatable(Of SchemaTableKey(Of TSchema, TType, TName)).Equals
            Dim result As Boolean = True
            ' Returning early here keeps the With block from reading fields through a Nothing
            ' reference.
            If val Is Nothing Then
                Return False
            End If
            With val
                ' A one-sided Nothing fails. Nothing on both sides passes on to the next part.
                If _tableSchema Is Nothing Then
                    If ._tableSchema IsNot Nothing Then Return False
                ElseIf ._tableSchema Is Nothing Then
                    Return False
                End If
                ' For a value-type argument, Is Nothing is always False, so this branch always
                ' reaches the part's Equals.
                If _tableSchema IsNot Nothing AndAlso ._tableSchema IsNot Nothing Then
                    ' The part type's Equals decides, so String parts are case-sensitive.
                    If Not _tableSchema.Equals(._tableSchema) Then
                        Return False
                    End If
                End If

                If _tableType Is Nothing Then
                    If ._tableType IsNot Nothing Then Return False
                ElseIf ._tableType Is Nothing Then
                    Return False
                End If
                If _tableType IsNot Nothing AndAlso ._tableType IsNot Nothing Then
                    If Not _tableType.Equals(._tableType) Then
                        Return False
                    End If
                End If

                If _tableName Is Nothing Then
                    If ._tableName IsNot Nothing Then Return False
                ElseIf ._tableName Is Nothing Then
                    Return False
                End If
                If _tableName IsNot Nothing AndAlso ._tableName IsNot Nothing Then
                    If Not _tableName.Equals(._tableName) Then
                        Return False
                    End If
                End If
            End With
            Return result
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' This starts from a different seed than the four-part key. Parts are folded in order,
            ' and a Nothing part adds zero.
            Dim result As Integer = 925241667
            ' As in the four-part key, the multiply comes before each add, so the same three
            ' values in a different order usually give a different hash.
            result *= -1521134295
            If _tableSchema IsNot Nothing Then
                result += _tableSchema.GetHashCode()
            End If

            result *= -1521134295
            If _tableType IsNot Nothing Then
                result += _tableType.GetHashCode()
            End If

            result *= -1521134295
            If _tableName IsNot Nothing Then
                result += _tableName.GetHashCode()
            End If

            Return result
        End Function

        Public Overrides Function ToString() As String
            Dim result As New StringBuilder()
            ' Example: "[TableCatalog=String[dbo], String[VIEW], String[Orders]]". The label
            ' stands before the schema value.
            result.Append("[TableCatalog=")
            ' GetType(TSchema).Name prints the type argument's name, not the runtime type of the
            ' stored value.
            result.AppendFormat("{0}[{1}], ", GetType(TSchema).Name, Me.TableSchema)
            result.AppendFormat("{0}[{1}], ", GetType(TType).Name, Me.TableType)
            ' The name part closes the list without a trailing comma, and the outer bracket is
            ' added on the next line.
            result.AppendFormat("{0}[{1}]", GetType(TName).Name, Me.TableName)
            result.Append("]")
            Return result.ToString()
        End Function

        ''' <summary>
        ''' The properties hand back the stored parts as they are, and the DebuggerDisplay text is
        ''' built from them.
        ''' </summary>
        Public ReadOnly Property TableSchema() As TSchema
            Get
                Return _tableSchema
            End Get
        End Property

        Public ReadOnly Property TableType() As TType
            Get
                Return _tableType
            End Get
        End Property

        Public ReadOnly Property TableName() As TName
            Get
                Return _tableName
            End Get
        End Property
    End Class
End Namespace
