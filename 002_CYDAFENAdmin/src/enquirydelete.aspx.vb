''' <summary>
''' Hosts ctlDelete and, on every request including postbacks, fills the page title, intro HTML and
''' meta fields from the page record stored under "EnquiryAdminDelete".
''' </summary>
Public Class EnquiryDelete
    Inherits BasePage

    Protected WithEvents divHeaderText As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ctlDelete As Global.CYDAFEN.Admin.EnquiryDeleteControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objDB As DAL.dbMainPage = New DAL.dbMainPage
        Dim objMain As Entities.entMainPage
        objMain = objDB.GetPageDetails("EnquiryAdminDelete")

        Page.Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMain.PageTitle
        ' PageContent goes in as raw HTML, so any markup stored in the record renders as markup.
        divContent.InnerHtml = objMain.PageContent

        Me.MetaName = objMain.PageMetaName
        Me.MetaContent = objMain.PageMetaContent

    End Sub

End Class
