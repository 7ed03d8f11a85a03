Option Strict On
Option Explicit On

Partial Public Class BreadCrumb

    '''<summary>
    '''lnkCategoryBase control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lnkCategoryBase As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''divBreadCrumb control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divBreadCrumb As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
