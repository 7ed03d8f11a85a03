Option Strict On
Option Explicit On


Partial Public Class header

    '''<summary>
    '''hplHome control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplHome As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''hplAbout control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplAbout As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''hplSmallBusiness control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplSmallBusiness As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''hplMediumBusiness control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplMediumBusiness As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''hplDrarania control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplDrarania As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''hplPartners control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplPartners As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>
    '''hplContact control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents hplContact As Global.System.Web.UI.WebControls.HyperLink
End Class
