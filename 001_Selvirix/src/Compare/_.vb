' Holds two immutable generic record classes, ColumnInfo with five values and DataTypeInfo with
' four, that compare by their contents rather than by reference. Each class takes all its values
' in the constructor, exposes them through read-only properties, and never reassigns them. Equals
' checks every field in declaration order: two missing values count as equal, and a missing value
' against a present one counts as unequal. GetHashCode combines the same fields in the same order,
' so records that are equal hash alike and can serve as dictionary or set keys. ToString and the
' debugger display both render the fields as name=value text.
Namespace Compare

    ''' <summary>
    ''' Column information
    ''' </summary>
    <DebuggerDisplay("ColName={ColName}, DataType={DataType}, ColPosition={ColPosition}, TableSchema={TableSchema}, ...")>
    Friend NotInheritable Class _
    ColumnInfo(Of TColName, TDataType, TColPosition, TTableSchema, TTableName)
        Implements System.IEquatable(Of ColumnInfo(Of TColName, TDataType, TColPosition, TTableSchema, TTableName))

        ''' <summary>
        ''' The fields are ReadOnly and set only by the constructor, so an instance cannot change
        ''' after it is created. Its equality and hash therefore stay stable while it sits in a
        ''' collection, as long as the stored values do not change themselves.
        ''' </summary>
        Private ReadOnly _colName As TColName
        Private ReadOnly _dataType As TDataType
        Private ReadOnly _colPosition As TColPosition
        Private ReadOnly _tableSchema As TTableSchema
        Private ReadOnly _tableName As TTableName

        Public Sub New(ByVal col_name As TColName, _
                       ByVal col_data_type As TDataType, _
                       ByVal col_position As TColPosition, _
                       ByVal table_schema As TTableSchema, _
                       ByVal table_name As TTableName)
            ' Stores the five arguments as given, with no checks; any of them may be Nothing, and
            ' both Equals and GetHashCode handle that case.
            _colName = col_name
            _dataType = col_data_type
            _colPosition = col_position
            _tableSchema = table_schema
            _tableName = table_name
        End Sub
        ''' <summary>
        ''' Compares field by field and returns False at the first mismatch, so a later field is
        ''' reached only when every earlier field matched. Passing Nothing yields False. For each
        ''' field, the first If block settles the null cases: both Nothing counts as equal, and only
        ''' one Nothing counts as unequal. For a value-type parameter, Is Nothing is always False,
        ''' so that field goes straight to its own Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal val As ColumnInfo(Of TColName, TDataType, TColPosition, TTableSchema, TTableName)) As Boolean Implements System.IEquatable(Of ColumnInfo(Of TColName, TDataType, TColPosition, TTableSchema, TTableName)).Equals
            ' blnRet starts True and no check changes it. Every failing check returns False
            ' directly, so reaching the end means all five fields matched.
            Dim blnRet = True
            If val Is Nothing Then Return False
            Dim x As ColumnInfo(Of TColName, TDataType, TColPosition, TTableSchema, TTableName) = val
            If (Me._colName Is Nothing) Then
                If Not (x._colName Is Nothing) Then Return False
            Else
                If (x._colName Is Nothing) Then Return False
            End If
            ' Both values are known to be non-null here, so calling Equals on Me's value cannot
            ' hit a null reference. The result is whatever Equals the value's runtime type
            ' provides; for example, String compares text exactly, so "ID" and "id" differ.
            If Not Me._colName Is Nothing AndAlso Not x._colName Is Nothing Then
                If Not Me._colName.Equals(x._colName) Then Return False
            End If
            If (Me._dataType Is Nothing) Then
                If Not (x._dataType Is Nothing) Then Return False
            Else
                If (x._dataType Is Nothing) Then Return False
            End If
            If Not Me._dataType Is Nothing AndAlso Not x._dataType Is Nothing Then
                If Not Me._dataType.Equals(x._dataType) Then Return False
            End If
            If (Me._colPosition Is Nothing) Then
                If Not (x._colPosition Is Nothing) Then Return False
            Else
                If (x._colPosition Is Nothing) Then Return False
            End If
            If Not Me._colPosition Is Nothing AndAlso Not x._colPosition Is Nothing Then
                If Not Me._colPosition.Equals(x._colPosition) Then Return False
            End If
            If (Me._tableSchema Is Nothing) Then
                If Not (x._tableSchema Is Nothing) Then Return False
            Else
                If (x._tableSchema Is Nothing) Then Return False
            End If
            If Not Me._tableSchema Is Nothing AndAlso Not x._tableSchema Is Nothing Then
                If Not Me._tableSchema.Equals(x._tableSchema) Then Return False
            End If
            If (Me._tableName Is Nothing) Then
                If Not (x._tableName Is Nothing) Then Return False
            Else
                If (x._tableName Is Nothing) Then Return False
            End If
            If Not Me._tableName Is Nothing AndAlso Not x._tableName Is Nothing Then
                If Not Me._tableName.Equals(x._tableName) Then Return False
            End If
            x = Nothing
            Return blnRet
        End Function
        ''' <summary>
        ''' TryCast yields Nothing for an object of any other type, including a ColumnInfo built
        ''' with different type arguments, and the typed overload then returns False.
        ''' </summary>
        Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
            Return Equals(TryCast(obj, ColumnInfo(Of TColName, TDataType, TColPosition, TTableSchema, TTableName)))
        End Function
        ''' <summary>
        ''' Visits the fields in the same order Equals checks them, multiplying the running hash and
        ''' then adding each field's hash. A Nothing field adds nothing, but the multiply still
        ''' runs, so a field's position affects the result. Two records holding the same values in
        ''' swapped fields therefore usually hash differently. Equal records always give equal
        ''' hashes, because they hold equal field values.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Dim hash As Integer = -1468739893
            hash *= -1521134295
            If Me._colName IsNot Nothing Then hash += Me._colName.GetHashCode
            hash *= -1521134295
            If Me._dataType IsNot Nothing Then hash += Me._dataType.GetHashCode
            hash *= -1521134295
            If Me._colPosition IsNot Nothing Then hash += Me._colPosition.GetHashCode
            hash *= -1521134295
            If Me._tableSchema IsNot Nothing Then hash += Me._tableSchema.GetHashCode
            hash *= -1521134295
            If Me._tableName IsNot Nothing Then hash += Me._tableName.GetHashCode
            Return hash
        End Function
        ''' <summary>
        ''' Produces text such as {ColName=ID, DataType=int, ColPosition=1, TableSchema=dbo,
        ''' TableName=Orders}. AppendFormat writes a Nothing value as empty text, so a missing name
        ''' appears as "ColName=, ".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append("{")
            sb.AppendFormat("ColName={0}, ", Me._colName)
            sb.AppendFormat("DataType={0}, ", Me._dataType)
            sb.AppendFormat("ColPosition={0}, ", Me._colPosition)
            sb.AppendFormat("TableSchema={0}, ", Me._tableSchema)
            sb.AppendFormat("TableName={0}", Me._tableName)
            sb.Append("}")
            Return sb.ToString
        End Function

        ''' <summary>
        ''' Column Name
        ''' </summary>
        Public ReadOnly Property ColName As TColName
            Get
                ' Returns the stored value itself. For a reference type, the caller receives the
                ' same object the constructor was given.
                Return _colName
            End Get
        End Property

        ''' <summary>
        ''' Column Data Type
        ''' </summary>
        Public ReadOnly Property DataType As TDataType
            Get
                Return _dataType
            End Get
        End Property

        ''' <summary>
        ''' Column Position
        ''' </summary>
        Public ReadOnly Property ColPosition As TColPosition
            Get
                Return _colPosition
            End Get
        End Property

        ''' <summary>
        ''' Table Schema
        ''' </summary>
        Public ReadOnly Property TableSchema As TTableSchema
            Get
                Return _tableSchema
            End Get
        End Property

        ''' <summary>
        ''' Table Name
        ''' </summary>
        Public ReadOnly Property TableName As TTableName
            Get
                Return _tableName
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Data Type Mapping
    ''' </summary>
    <DebuggerDisplay("ColDataType={ColDataType}, DataType={DataType}, LiteralPrefix={LiteralPrefix}, LiteralSuffix={LiteralSuffix}")>
    Friend NotInheritable Class _
    DataTypeInfo(Of TColDataType, TDataType, TLiteralPrefix, TLiteralSuffix) : Implements System.IEquatable(Of DataTypeInfo(Of TColDataType, TDataType, TLiteralPrefix, TLiteralSuffix))

        ''' <summary>
        ''' Same immutable pattern as ColumnInfo, with four values fixed at construction.
        ''' </summary>
        Private ReadOnly _colDataType As TColDataType
        Private ReadOnly _dataType As TDataType
        Private ReadOnly _literalPrefix As TLiteralPrefix
        Private ReadOnly _literalSuffix As TLiteralSuffix

        ''' <summary>
        ''' New instance of DataTypeMapping class
        ''' </summary>
        Public Sub New(ByVal col_data_type As TColDataType, _
                       ByVal data_type As TDataType, _
                       ByVal literal_prefix As TLiteralPrefix, _
                       ByVal literal_suffix As TLiteralSuffix)
            ' Stores the four arguments unchecked; Nothing is allowed for any of them and is
            ' handled by Equals and GetHashCode.
            _colDataType = col_data_type
            _dataType = data_type
            _literalPrefix = literal_prefix
            _literalSuffix = literal_suffix
        End Sub

        ''' <summary>
        ''' Uses the same null-aware, field-by-field comparison as ColumnInfo over the four fields,
        ''' returning False for Nothing or at the first mismatch, and True only after all four
        ''' match.
        ''' </summary>
        Public Overloads Function Equals(ByVal val As DataTypeInfo(Of TColDataType, TDataType, TLiteralPrefix, TLiteralSuffix)) As Boolean Implements System.IEquatable(Of DataTypeInfo(Of TColDataType, TDataType, TLiteralPrefix, TLiteralSuffix)).Equals
            Dim blnRet = True
            If val Is Nothing Then Return False
            Dim x As DataTypeInfo(Of TColDataType, TDataType, TLiteralPrefix, TLiteralSuffix) = val
            If (Me._colDataType Is Nothing) Then
                If Not (x._colDataType Is Nothing) Then Return False
            Else
                If (x._colDataType Is Nothing) Then Return False
            End If
            ' Only reached with both values non-null, so the call relies on the runtime type's own
            ' Equals. For example, two separately built strings with the same text compare equal.
            If Not Me._colDataType Is Nothing AndAlso Not x._colDataType Is Nothing Then
                If Not Me._colDataType.Equals(x._colDataType) Then Return False
            End If
            If (Me._dataType Is Nothing) Then
                If Not (x._dataType Is Nothing) Then Return False
            Else
                If (x._dataType Is Nothing) Then Return False
            End If
            If Not Me._dataType Is Nothing AndAlso Not x._dataType Is Nothing Then
                If Not Me._dataType.Equals(x._dataType) Then Return False
            End If
            If (Me._literalPrefix Is Nothing) Then
                If Not (x._literalPrefix Is Nothing) Then Return False
            Else
                If (x._literalPrefix Is Nothing) Then Return False
            End If
            If Not Me._literalPrefix Is Nothing AndAlso Not x._literalPrefix Is Nothing Then
                If Not Me._literalPrefix.Equals(x._literalPrefix) Then Return False
            End If
            If (Me._literalSuffix Is Nothing) Then
                If Not (x._literalSuffix Is Nothing) Then Return False
            Else
                If (x._literalSuffix Is Nothing) Then Return False
            End If
            If Not Me._literalSuffix Is Nothing AndAlso Not x._literalSuffix Is Nothing Then
                If Not Me._literalSuffix.Equals(x._literalSuffix) Then Return False
            End If
            x = Nothing
            Return blnRet
        End Function

        ''' <summary>
        ''' A non-DataTypeInfo object, or one with other type arguments, becomes Nothing through
        ''' TryCast and so compares as unequal.
        ''' </summary>
        Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
            Return Equals(TryCast(obj, DataTypeInfo(Of TColDataType, TDataType, TLiteralPrefix, TLiteralSuffix)))
        End Function
        ''' <summary>
        ''' Combines the four fields in Equals order, multiplying before each addition. A Nothing
        ''' field contributes only the multiplication, which keeps each field's position meaningful
        ''' in the result.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Dim hash As Integer = 491998552
            hash *= -1521134295
            If Me._colDataType IsNot Nothing Then hash += Me._colDataType.GetHashCode
            hash *= -1521134295
            If Me._dataType IsNot Nothing Then hash += Me._dataType.GetHashCode
            hash *= -1521134295
            If Me._literalPrefix IsNot Nothing Then hash += Me._literalPrefix.GetHashCode
            hash *= -1521134295
            If Me._literalSuffix IsNot Nothing Then hash += Me._literalSuffix.GetHashCode
            Return hash
        End Function
        ''' <summary>
        ''' Produces text such as {ColDataType=varchar, DataType=String, LiteralPrefix=',
        ''' LiteralSuffix='}. A Nothing value is written as empty text after its equals sign.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sb As New System.Text.StringBuilder
            sb.Append("{")
            sb.AppendFormat("ColDataType={0}, ", Me._colDataType)
            sb.AppendFormat("DataType={0}, ", Me._dataType)
            sb.AppendFormat("LiteralPrefix={0}, ", Me._literalPrefix)
            sb.AppendFormat("LiteralSuffix={0}", Me._literalSuffix)
            sb.Append("}")
            Return sb.ToString
        End Function


        ''' <summary>
        ''' Input Column DataType
        ''' </summary>
        Public ReadOnly Property ColDataType As TColDataType
            Get
                ' Returns the stored value unchanged. DebuggerDisplay reads this property and the
                ' three below it to build its summary.
                Return _colDataType
            End Get
        End Property

        ''' <summary>
        ''' Output Column DataType
        ''' </summary>
        Public ReadOnly Property DataType As TDataType
            Get
                Return _dataType
            End Get
        End Property

        ''' <summary>
        ''' Literal Prefix
        ''' </summary>
        Public ReadOnly Property LiteralPrefix As TLiteralPrefix
            Get
                Return _literalPrefix
            End Get
        End Property

        ''' <summary>
        ''' Literal Suffix
        ''' </summary>
        Public ReadOnly Property LiteralSuffix As TLiteralSuffix
            Get
                Return _literalSuffix
            End Get
        End Property

    End Class
End Namespace
