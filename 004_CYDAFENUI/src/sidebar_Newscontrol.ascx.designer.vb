Option Strict On
Option Explicit On


Partial Public Class SidebarNewsControl

    '''<summary>
    '''divNews control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divNews As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lnkNewsTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkNewsTitle As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''lblNewsSummary control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblNewsSummary As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''imgNewsImage control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents imgNewsImage As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''lnkViewAllArticles control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkViewAllArticles As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''lnkViewArticle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkViewArticle As Global.System.Web.UI.WebControls.HyperLink
End Class
