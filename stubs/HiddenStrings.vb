' Stand-in for the obfuscator's string lookups (its runtime is not part of these sources).
' Every alias gives the number's own decimal text, the same for each name that takes the same number,
' so an item set under a hidden id is found again under that id. No table and no decoding.
Public Class StringLookup
    Public Shared Function GetString(id As Integer) As String
        Return id.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
    Public Shared Function GetText(id As Integer) As String
        Return GetString(id)
    End Function
    Public Shared Function Decode(id As Integer) As String
        Return GetString(id)
    End Function
    Public Shared Function Lookup(id As Integer) As String
        Return GetString(id)
    End Function
    Public Shared Function GetResString(id As Integer) As String
        Return GetString(id)
    End Function
End Class

Public Class ResourceLookup
    Inherits StringLookup
End Class

Public Class StringDecoder
    Inherits StringLookup
End Class

Public Class StringTable
    Inherits Global.StringLookup
    Public Class StringLookup
        Inherits Global.StringLookup
    End Class
End Class

Public Class c9bf0a5bf8c01efe0a0176f5e79037f4e
    Public Shared Function c0b889f48ad03e5c03eb29b43077cfc36(id As Integer) As String
        Return StringLookup.GetString(id)
    End Function
End Class

Namespace Compare
    Public Class StringLookup
        Inherits Global.StringLookup
    End Class
End Namespace
