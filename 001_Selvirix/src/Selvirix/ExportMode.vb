Namespace Selvirix
''' <summary>
''' The export formats the results view asks frmExport for; each equals the value frmExport's
''' ExportMode is compared with for that format.
''' </summary>
Friend NotInheritable Class ExportMode
    Friend Shared ReadOnly CompareReportXLS As String = StringLookup.GetString(6927)
    Friend Shared ReadOnly CompareReportXLSX As String = StringLookup.GetString(6938)
    Friend Shared ReadOnly CompareReportXML As String = StringLookup.GetString(6962)
End Class
End Namespace
