' Pairs a name with before and after values. IsMapped is True only when both values are non-empty.
Option Explicit On
Option Strict On

Namespace TALBETOR
<Serializable()> _
Public Structure MappedNames
    Public Name As String
    Public Before As String
    Public After As String
    Public ReadOnly Property IsMapped() As Boolean
        Get
            ' VB string equality treats Nothing as "", so a field that was never set also counts
            ' as unmapped.
            If [Before] = "" Or After = "" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
End Structure
End Namespace
