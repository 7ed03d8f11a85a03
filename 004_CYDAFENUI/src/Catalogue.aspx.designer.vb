Option Strict On
Option Explicit On


Partial Public Class Catalogue

    '''<summary>
    '''lblCatPageTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCatPageTitle As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''breadcrumb control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents breadcrumb As Global.CYDAFEN.UI.Breadcrumb

    '''<summary>
    '''tagCatalogue control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents tagCatalogue As Global.CYDAFEN.UI.CatalogueControl
End Class
