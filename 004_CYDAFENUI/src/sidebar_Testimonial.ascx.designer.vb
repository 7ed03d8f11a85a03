Option Strict On
Option Explicit On


Partial Public Class Testimonial

    '''<summary>
    '''pnlTestimonials control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents pnlTestimonials As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''lblTestimonial control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTestimonial As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lblTestimonialSignature control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblTestimonialSignature As Global.System.Web.UI.WebControls.Label

End Class
