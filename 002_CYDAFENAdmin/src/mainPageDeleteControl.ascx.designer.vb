Option Strict On
Option Explicit On


Partial Public Class mainPageDeleteControl

    '''<summary>divctlContent control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents divctlContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>txtID control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents txtID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>lblName control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents lblName As Global.System.Web.UI.WebControls.Label

    '''<summary>btnDelete control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnDelete As Global.System.Web.UI.WebControls.Button

    '''<summary>btnBack control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnBack As Global.System.Web.UI.WebControls.Button

    '''<summary>divErrorPanel control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents divErrorPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
End Class
