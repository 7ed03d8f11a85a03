''' <summary>
''' Hosts ctlList and, on every request including postbacks, takes its title, intro HTML and meta
''' fields from the page record stored under "EnquiryAdminlist".
''' </summary>
Public Class EnquiryList
    Inherits BasePage

    Protected WithEvents divContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ctlList As Global.CYDAFEN.Admin.EnquiryListControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' A new data-access object is created on each load, so nothing is cached between requests.
        Dim objDB As DAL.dbMainPage = New DAL.dbMainPage
        Dim objMain As Entities.entMainPage
        objMain = objDB.GetPageDetails("EnquiryAdminlist")

        Page.Title = System.Configuration.ConfigurationManager.AppSettings("BrowserTitleCompanyName") & objMain.PageTitle
        divContent.InnerHtml = objMain.PageContent

        Me.MetaName = objMain.PageMetaName
        Me.MetaContent = objMain.PageMetaContent


    End Sub

End Class
