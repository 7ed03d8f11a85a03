''' <summary>
''' Hosts ctlEdit and, on every request including postbacks, takes its title, intro HTML and meta
''' fields from the page record stored under "EnquiryAdminEdit".
''' </summary>
Public Class EnquiryEdit
    Inherits BasePage

    Protected WithEvents divContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ctlEdit As Global.CYDAFEN.Admin.EnquiryEditControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim objDB As DAL.dbMainPage = New DAL.dbMainPage
        Dim objMain As Entities.entMainPage
        objMain = objDB.GetPageDetails("EnquiryAdminEdit")

        ' The configured BrowserTitleCompanyName setting is put straight in front of the record's
        ' title, with no separator added here.
        Page.Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMain.PageTitle
        divContent.InnerHtml = objMain.PageContent

        Me.MetaName = objMain.PageMetaName
        Me.MetaContent = objMain.PageMetaContent

    End Sub

End Class
