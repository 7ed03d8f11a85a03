Option Strict On
Option Explicit On


Partial Public Class SidebarCaseStudy

    '''<summary>
    '''sideBar control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents sideBar As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lnkCaseStudy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkCaseStudy As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''lblCaseStudyHeadLine control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCaseStudyHeadLine As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lnkReadMore control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkReadMore As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''lnkViewAllArticles control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkViewAllArticles As Global.System.Web.UI.WebControls.HyperLink
End Class
