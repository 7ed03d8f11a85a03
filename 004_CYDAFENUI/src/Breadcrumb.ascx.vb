' Fills the breadcrumb links from a pipe-separated list of "id,name" crumbs. The first crumb sets
' the category link and the second sets the product link. Any further crumbs are ignored.
' SetProductLinks clears the page link's text, so SetHyperLinkField must be called after it for
' its label to remain.
Partial Class Breadcrumb
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cnt, categoryID, subcategoryID As Integer
        cnt = 0
        categoryID = 0
        subcategoryID = 0
    End Sub

    Public Sub SetProductLinks(ByVal name As String, ByVal breadcrumbList As String)
        Dim urlOb As New miscFunctions()
        Dim breadcrumbArr As Array
        Dim cnt, categoryID, subcategoryID As Integer

        Dim listItemCount As Integer
        ' Each "|" piece is one crumb. An empty list gives a single empty crumb, which goes to the
        ' empty-id branch.
        breadcrumbArr = Split(breadcrumbList, "|")
        cnt = 0
        categoryID = 0
        subcategoryID = 0
        listItemCount = 0

        ' This crumb count is used only to detect a two-crumb "contact us" path.
        listItemCount = breadcrumbArr.GetLength(0)
        lnkPage.Text = ""

        For Each crumb In breadcrumbArr
            ' cnt is the crumb's position. Only positions 0 and 1 have cases.
            Select Case cnt
                Case 0 ' category
                    Dim list As Array
                    list = Split(crumb, ",")

                    ' An empty id shows the name argument as a disabled category link instead.
                    If list(0) <> "" Then
                        ' A non-numeric id makes Convert.ToInt32 throw, and list(1) requires a
                        ' comma in the crumb.
                        categoryID = Convert.ToInt32(list(0))
                        lnkCategory.Text = list(1).ToString()

                        If categoryID > 1 Then
                            ' Ids above 1 put the name in the path. For example, "5,Cloud" gives
                            ' "~/solutions/CYDAFEN-Cloud-5".
                            lnkCategory.NavigateUrl = "~/solutions/CYDAFEN-" & list(1).ToString() & "-" & list(0).ToString()
                        Else
                            ' Ids of 1 or below keep only the id, so "1,Home" gives
                            ' "~/solutions/Drarania-1".
                            lnkCategory.NavigateUrl = "~/solutions/Drarania-" & list(0).ToString()
                        End If


                        lnkCategory.Visible = True
                    Else
                        lnkCategory.Text = name
                        lnkCategory.Visible = True
                        lnkCategory.Enabled = False
                    End If
                Case 1 ' sub category
                    Dim sublist As Array
                    sublist = Split(crumb, ",")


                    LblProduct.Visible = True
                    lnkProduct.Text = sublist(1).ToString()
                    lnkProduct.Visible = True

                    ' If there are exactly two crumbs and the name is "contact us" in any letter
                    ' case, the product link stays clickable and the name becomes a disabled page
                    ' link. Otherwise the product is the disabled last crumb.
                    If (listItemCount = 2) And name.ToLower = "contact us" Then
                        lnkPage.Visible = True
                        lnkPage.Enabled = False
                        lnkPage.Text = name
                        lnkProduct.Enabled = True
                    Else
                        lnkProduct.Enabled = False
                    End If

                    With lnkProduct
                        ' The path is appended to any existing NavigateUrl and ends with the
                        ' category id from crumb 0, giving "…-7-5" for product 7 under category 5.
                        .NavigateUrl = .NavigateUrl & "~/products/" & urlOb.CleanUrlString(sublist(1).ToString()) & "-" & sublist(0).ToString() & "-" & categoryID
                    End With

            End Select
            cnt = cnt + 1
        Next
    End Sub

    Public Sub SetHyperLinkField(ByVal navigateString As String, ByVal navigateLabel As String, ByVal detailBread As String)
        lnkPage.NavigateUrl = navigateString
        lnkPage.Text = navigateLabel

        ' detailBread is set as markup, not as text.
        spnBreadDetails.InnerHtml = detailBread
    End Sub
End Class
