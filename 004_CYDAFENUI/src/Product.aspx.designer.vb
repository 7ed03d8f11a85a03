Option Strict On
Option Explicit On


Partial Public Class Product

    '''<summary>
    '''breadcrumb control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents breadcrumb As Global.CYDAFEN.UI.Breadcrumb

    '''<summary>
    '''divPageHead control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divPageHead As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''tagProduct control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tagProduct As Global.CYDAFEN.UI.ProductControl
End Class
