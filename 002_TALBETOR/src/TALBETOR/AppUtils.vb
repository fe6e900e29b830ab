Namespace TALBETOR
''' <summary>
''' Anchors the resource sets that live in this assembly: TALBETOR.CDU, TALBETOR.AppUtils and the
''' program's main and error texts.
''' </summary>
Public Class AppUtils
End Class

Public Class Constants
    Public Enum ResourceCategoryEnum
        ErrorMessages
        Name
    End Enum
End Class

Public Class CApp
    ''' <summary>
    ''' Base name, in the assembly of AppUtils, of the resource set of a category.
    ''' </summary>
    Public Shared Function getResourceName(ByVal Category As Constants.ResourceCategoryEnum) As String
        Select Case Category
            Case Constants.ResourceCategoryEnum.ErrorMessages
                Return "TALBETOR.ErrorResources"
            Case Else
                Return "TALBETOR.MainResources"
        End Select
    End Function
End Class
End Namespace
