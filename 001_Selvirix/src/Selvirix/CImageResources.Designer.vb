Option Explicit On
Option Strict Off

Namespace Selvirix
Public Class CImageResources
    Public imgStd16 As ImageList
    Public imgStd32 As ImageList
    Public img16 As ImageList


    Public img24 As ImageList
    Public img32 As ImageList




#Region "images for controls"

    Private _imgTreeView As ImageList
    Public Property imgTreeView() As ImageList
        Get
            If Me._imgTreeView Is Nothing Then
                Me._imgTreeView = New ImageList
                Me.AddTreeViewImages()
            End If
            Return Me._imgTreeView
        End Get
        Set(ByVal value As ImageList)
            Me._imgTreeView = value
        End Set
    End Property

    Private Sub AddTreeViewImages()
        With Me._imgTreeView
            .Images.Add("depTable", Me.img16.Images("zObjectRed"))

            .Images.Add("depVal", Me.imgStd16.Images("depVal"))

            .Images.Add("attributes", Me.imgStd16.Images("attributes"))
            .Images.Add("attribute", Me.imgStd16.Images("attribute"))
            .Images.Add("methods", Me.imgStd16.Images("methods"))
            .Images.Add("method", Me.imgStd16.Images("method"))
            .Images.Add("objinteractive", Me.imgStd16.Images("objinteractive"))
            .Images.Add("objinteraction", Me.imgStd16.Images("objinteraction"))

            .Images.Add("inactive", Me.imgStd16.Images("inactive"))
            .Images.Add("active", Me.imgStd16.Images("active"))

            .Images.Add("zuser24", Me.imgStd16.Images("zuser24"))

            .Images.Add("star_empty", Me.imgStd16.Images("star_empty"))
            .Images.Add("star_full", Me.img16.Images("star_full"))


            .Images.Add("inactiveuser", Me.imgStd16.Images("inactiveuser"))
            .Images.Add("activeuser", Me.imgStd16.Images("activeuser"))

            .Images.Add("jaldarelObject", Me.imgStd16.Images("jaldarelObject"))

            .Images.Add("jaldarelCard", Me.imgStd16.Images("jaldarelCard"))

            .Images.Add("jaldarelObjectTable", Me.img16.Images("jaldarelObjectTable"))

            .Images.Add("jaldarelObjectTables", Me.imgStd16.Images("jaldarelObjectTables"))

            .Images.Add("status_cancel", Me.imgStd16.Images("status_cancel"))

            .Images.Add("zfocus", Me.imgStd16.Images("zfocus"))
            .Images.Add("relation", Me.imgStd16.Images("relation"))
            .Images.Add("datamodel", Me.img16.Images("datamodel"))

            .Images.Add("jaldarelSelections", Me.img16.Images("jaldarelSelections"))

            .Images.Add("Selection", Me.img16.Images("Selection"))

            .Images.Add("jaldarelDatamodels", Me.imgStd16.Images("jaldarelDatamodels"))

            .Images.Add("datamodel", Me.imgStd16.Images("datamodel"))

            .Images.Add("componentgroup", Me.imgStd16.Images("componentgroup"))

            .Images.Add("jaldarelDashboard", Me.imgStd16.Images("jaldarelDashboard"))

            .Images.Add("zObjectBlue", Me.imgStd16.Images("zObjectBlue"))

            .Images.Add("zScreen", Me.imgStd16.Images("zScreen"))

            .Images.Add("zGrid", Me.imgStd16.Images("zGrid"))

            .Images.Add("zDrawing", Me.imgStd16.Images("zDrawing"))

            .Images.Add("zImage", Me.imgStd16.Images("zImage"))
            .Images.Add("zText", Me.imgStd16.Images("zText"))
            .Images.Add("zPeople", Me.imgStd16.Images("zPeople"))


            .Images.Add("zOrgChart", Me.imgStd16.Images("componentgroup"))

            .Images.Add("zBoard", Me.imgStd16.Images("zBoard"))

            .Images.Add("Flag - Red", Me.imgStd16.Images("Flag - Red"))

            .Images.Add("icon_gear", Me.imgStd16.Images("icon_gear"))

            .Images.Add("zWatching", Me.imgStd16.Images("zWatching"))

            .Images.Add("zLink", Me.imgStd16.Images("zLink"))

            .Images.Add("jaldarelChart", Me.imgStd16.Images("jaldarelChart"))

            .Images.Add("Document", Me.imgStd16.Images("Document"))

            .Images.Add("other", Me.imgStd16.Images("other"))
        End With
    End Sub

#End Region ' images for controls

End Class
End Namespace
