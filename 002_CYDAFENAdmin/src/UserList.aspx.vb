' Each load fetches the page record keyed "useradminList" and copies its title, HTML body and meta
' fields onto the page, with no prefix on the title.
Imports CYDAFEN.Entities

Partial Class UserList
    Inherits BasePage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dbmain As New DAL.dbMainPage
        Dim entmain As entMainPage

        entmain = dbmain.GetPageDetails("useradminList")
        Title = entmain.PageTitle
        divContent.InnerHtml = entmain.PageContent
        MetaName = entmain.PageMetaName
        MetaContent = entmain.PageMetaContent
    End Sub

End Class
