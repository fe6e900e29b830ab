' Stand-in for the ComponentOne C1FlexGrid control (C1.Win.C1FlexGrid), written for this project
' on plain System.Windows.Forms. Column filters: the objects the program reads and builds.
Namespace C1.Win.C1FlexGrid

    Public Interface IC1ColumnFilter
        ReadOnly Property IsActive As Boolean
        Function Apply(value As Object) As Boolean
    End Interface

    Public Class ColumnFilter
        Implements IC1ColumnFilter

        Public ReadOnly Property ValueFilter As New ValueFilter()
        Public ReadOnly Property ConditionFilter As New ConditionFilter()

        Public ReadOnly Property IsActive As Boolean Implements IC1ColumnFilter.IsActive
            Get
                Return ValueFilter.IsActive OrElse ConditionFilter.IsActive
            End Get
        End Property

        Public Function Apply(value As Object) As Boolean Implements IC1ColumnFilter.Apply
            Return ValueFilter.Apply(value) AndAlso ConditionFilter.Apply(value)
        End Function
    End Class

    Public Class ValueFilter
        Implements IC1ColumnFilter

        ' Nothing means every value is shown (the filter is inactive).
        Public Property ShowValues As Object()

        Public ReadOnly Property IsActive As Boolean Implements IC1ColumnFilter.IsActive
            Get
                Return ShowValues IsNot Nothing
            End Get
        End Property

        Public Function Apply(value As Object) As Boolean Implements IC1ColumnFilter.Apply
            If ShowValues Is Nothing Then Return True
            Dim text = FilterCondition.TextOf(value)
            Return ShowValues.Any(Function(v) FilterCondition.TextOf(v) = text)
        End Function
    End Class

    Public Class ConditionFilter
        Implements IC1ColumnFilter

        Public ReadOnly Property Condition1 As New FilterCondition()
        Public ReadOnly Property Condition2 As New FilterCondition()
        Public Property AndConditions As Boolean = True

        Public ReadOnly Property IsActive As Boolean Implements IC1ColumnFilter.IsActive
            Get
                Return Condition1.IsActive OrElse Condition2.IsActive
            End Get
        End Property

        Public Function Apply(value As Object) As Boolean Implements IC1ColumnFilter.Apply
            If Condition1.IsActive AndAlso Condition2.IsActive Then
                If AndConditions Then Return Condition1.Apply(value) AndAlso Condition2.Apply(value)
                Return Condition1.Apply(value) OrElse Condition2.Apply(value)
            End If
            If Condition1.IsActive Then Return Condition1.Apply(value)
            If Condition2.IsActive Then Return Condition2.Apply(value)
            Return True
        End Function
    End Class

    Public Class FilterCondition
        Public Property [Operator] As ConditionOperator
        Public Property Parameter As Object

        Public ReadOnly Property IsActive As Boolean
            Get
                Return [Operator] <> ConditionOperator.None
            End Get
        End Property

        Friend Function Apply(value As Object) As Boolean
            Dim text = TextOf(value), p = TextOf(Parameter)
            Const ic = StringComparison.CurrentCultureIgnoreCase
            Select Case [Operator]
                Case ConditionOperator.None : Return True
                Case ConditionOperator.Contains : Return text.IndexOf(p, ic) >= 0
                Case ConditionOperator.DoesNotContain : Return text.IndexOf(p, ic) < 0
                Case ConditionOperator.BeginsWith : Return text.StartsWith(p, ic)
                Case ConditionOperator.EndsWith : Return text.EndsWith(p, ic)
            End Select
            Dim c = CompareTo(value, text, p)
            Select Case [Operator]
                Case ConditionOperator.Equals : Return c = 0
                Case ConditionOperator.NotEquals : Return c <> 0
                Case ConditionOperator.GreaterThan : Return c > 0
                Case ConditionOperator.GreaterThanOrEqualTo : Return c >= 0
                Case ConditionOperator.LessThan : Return c < 0
                Case ConditionOperator.LessThanOrEqualTo : Return c <= 0
            End Select
            Return True
        End Function

        ' Numbers compare as numbers, dates as dates, anything else as text ignoring case.
        Private Shared Function CompareTo(value As Object, text As String, p As String) As Integer
            Dim a, b As Double
            Dim da, db As Date
            If Double.TryParse(text, a) AndAlso Double.TryParse(p, b) Then Return a.CompareTo(b)
            If (TypeOf value Is Date OrElse Date.TryParse(text, da)) AndAlso Date.TryParse(p, db) Then
                If TypeOf value Is Date Then da = CDate(value)
                Return da.CompareTo(db)
            End If
            Return String.Compare(text, p, StringComparison.CurrentCultureIgnoreCase)
        End Function

        Friend Shared Function TextOf(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return value.ToString()
        End Function
    End Class

End Namespace
