Option Strict On
Option Explicit On


Partial Public Class NavSide

    '''<summary>
    '''divHomeLinksLarge control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divHomeLinksLarge As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divHomeLinksSmall control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divHomeLinksSmall As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
