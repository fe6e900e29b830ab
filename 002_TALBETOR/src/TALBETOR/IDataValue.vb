' Declares one column value: raw and display text, its count, tree filter strings, a null flag and
' the owning CDataColumn.
Namespace TALBETOR
  Public Interface IDataValue
    Property ID As String
    Property ColValue As String
    Property DisplayValue As String
    Property ValueCount As Integer
    Property TreeFilter As String
    Property TreeDisplayFilter As String
    Property RemainingColumns As String
    Property DataColumn As CDataColumn
    Property IsNull As Boolean
  End Interface
End Namespace
