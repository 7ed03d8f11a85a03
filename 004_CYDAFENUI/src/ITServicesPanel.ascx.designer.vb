Option Strict On
Option Explicit On

Partial Public Class ITServicesPanel

    '''<summary>
    '''lblITHeader control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblITHeader As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''divITContent control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents divITContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''rptITSubcategories control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents rptITSubcategories As Global.System.Web.UI.WebControls.Repeater
End Class
