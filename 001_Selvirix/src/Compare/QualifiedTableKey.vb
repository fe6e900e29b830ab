Imports System.Text

Namespace Compare
    ''' <summary>
    ''' Holds a fixed four-part key so that equality and hashing come from the catalog, schema, type
    ''' and name values rather than from object identity. The DebuggerDisplay attribute reads the
    ''' four public properties to label the key in the debugger.
    ''' </summary>
    <DebuggerDisplay("TableCatalog={TableCatalog}, TableSchema={TableSchema}, TableType={TableType}, TableName={TableName}")> _
    Friend NotInheritable Class QualifiedTableKey(Of TCatalog, TSchema, TType, TName)
        Implements IEquatable(Of QualifiedTableKey(Of TCatalog, TSchema, TType, TName))

        ''' <summary>
        ''' These fields are set only in the constructor. Because they are ReadOnly, a key's part
        ''' references cannot be replaced after the key goes into a dictionary or set, which would
        ''' leave it filed under an old hash.
        ''' </summary>
        Private ReadOnly _tableCatalog As TCatalog
        Private ReadOnly _tableSchema As TSchema
        Private ReadOnly _tableType As TType
        Private ReadOnly _tableName As TName

        ''' <summary>
        ''' No part is checked, so Nothing is accepted for any reference-type part. A key whose
        ''' parts are all Nothing equals any other all-Nothing key with the same type arguments.
        ''' </summary>
        Public Sub New(ByVal catalog As TCatalog, ByVal schema As TSchema, ByVal typeValue As TType, ByVal name As TName)
            _tableCatalog = catalog
            _tableSchema = schema
            _tableType = typeValue
            _tableName = name
        End Sub

        ''' <summary>
        ''' Parts are compared in the order catalog, schema, type, name, and the first mismatch
        ''' returns False without looking at the later parts.
        ''' </summary>
        Public Overloads Function Equals(ByVal val As QualifiedTableKey(Of TCatalog, TSchema, TType, TName)) As Boolean Implements IEquatable(Of QualifiedTableKey(Of TCatalog, TSchema, TType, TName)).Equals
            ' This value is never changed; each failing part leaves through its own Return False
            ' instead.
            Dim result As Boolean = True

            ' This check must come first because the With block below reads the private fields of
            ' val.
            If val Is Nothing Then
                Return False
            End If
            With val
                ' Nothing on one side only makes the keys unequal. Nothing on both sides counts as
                ' a match and moves on to the next part.
                If _tableCatalog Is Nothing Then
                    If ._tableCatalog IsNot Nothing Then Return False
                ElseIf ._tableCatalog Is Nothing Then
                    Return False
                End If

                ' When a type argument is a value type, Is Nothing is always False for it, so the
                ' Nothing checks above pass and this Equals call always runs.
                If _tableCatalog IsNot Nothing AndAlso ._tableCatalog IsNot Nothing Then
                    ' Each part's own Equals decides, so String parts compare case-sensitively.
                    If Not _tableCatalog.Equals(._tableCatalog) Then
                        Return False
                    End If
                End If

                If _tableSchema Is Nothing Then
                    If ._tableSchema IsNot Nothing Then Return False
                ElseIf ._tableSchema Is Nothing Then
                    Return False
                End If
                If _tableSchema IsNot Nothing AndAlso ._tableSchema IsNot Nothing Then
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

            ' Reached only when every part matched.
            Return result
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            ' Any other type, or Nothing, casts to Nothing and yields False.
            Return Equals(TryCast(obj, QualifiedTableKey(Of TCatalog, TSchema, TType, TName)))
        End Function

        ''' <summary>
        ''' For example, with only the catalog set to Nothing, the first multiply acts on the seed
        ''' alone, and only the schema, type and name hashes are added afterwards.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            ' Parts are folded in a fixed order, so swapping two values changes the hash, and a
            ' Nothing part adds zero. The hash agrees with Equals as long as each part's hash
            ' agrees with its own Equals.
            Dim result As Integer = -2125204563
            ' Multiplying the running value before each part is added is what gives each position
            ' its own weight.
            result *= -1521134295
            If _tableCatalog IsNot Nothing Then
                result += _tableCatalog.GetHashCode()
            End If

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
            ' Example: "[TableCatalog=String[db], String[dbo], String[TABLE], String[Orders]]". A
            ' Nothing part prints as empty brackets.
            result.Append("[TableCatalog=")
            ' The label comes from the declared type argument, not from the value, so a part
            ' declared as Object prints "Object" whatever it holds at run time.
            result.AppendFormat("{0}[{1}], ", GetType(TCatalog).Name, Me.TableCatalog)
            result.AppendFormat("{0}[{1}], ", GetType(TSchema).Name, Me.TableSchema)
            result.AppendFormat("{0}[{1}], ", GetType(TType).Name, Me.TableType)
            ' The last part has no trailing comma, and the closing bracket is appended separately
            ' on the next line.
            result.AppendFormat("{0}[{1}]", GetType(TName).Name, Me.TableName)
            result.Append("]")
            Return result.ToString()
        End Function

        ''' <summary>
        ''' These read-only properties return the stored parts unchanged, and they are what ToString
        ''' and the DebuggerDisplay text show.
        ''' </summary>
        Public ReadOnly Property TableCatalog() As TCatalog
            Get
                Return _tableCatalog
            End Get
        End Property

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
