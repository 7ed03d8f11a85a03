Option Strict Off
Option Explicit On


Partial Public Class NLListControl

    '''<summary>pnlContainer control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents pnlContainer As Global.System.Web.UI.UpdatePanel

    '''<summary>Label7 control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label

    '''<summary>txtRecipientEmail control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents txtRecipientEmail As Global.System.Web.UI.WebControls.TextBox

    '''<summary>Label11 control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label

    '''<summary>Label8 control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label

    '''<summary>txtSearchDateFrom control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents txtSearchDateFrom As Global.System.Web.UI.WebControls.TextBox

    '''<summary>btnDateFrom control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnDateFrom As Global.System.Web.UI.WebControls.Image

    '''<summary>Label10 control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label

    '''<summary>txtSearchDateTo control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents txtSearchDateTo As Global.System.Web.UI.WebControls.TextBox

    '''<summary>btnDateTo control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnDateTo As Global.System.Web.UI.WebControls.Image

    '''<summary>btnSearch control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnSearch As Global.System.Web.UI.WebControls.Button

    '''<summary>btnSearchClear control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnSearchClear As Global.System.Web.UI.WebControls.Button

    '''<summary>hypCSV control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents hypCSV As Global.System.Web.UI.WebControls.HyperLink

    '''<summary>btnOB2a control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnOB2a As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>btnOB2d control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnOB2d As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>btnOB3a control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnOB3a As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>btnOB3d control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnOB3d As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>repRepeater control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents repRepeater As Global.System.Web.UI.WebControls.Repeater

    '''<summary>btnFirst control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnFirst As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>btnPrev control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnPrev As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>divPageIndicator control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents divPageIndicator As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>btnNext control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnNext As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>btnLast control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents btnLast As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>lblCurrentPage control.</summary>
    '''<remarks>Auto-generated field.</remarks>
    Protected WithEvents lblCurrentPage As Global.System.Web.UI.WebControls.Label
End Class
