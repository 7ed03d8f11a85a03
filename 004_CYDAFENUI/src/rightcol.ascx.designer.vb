Option Strict On
Option Explicit On


Partial Public Class rightcol

    '''<summary>
    '''ucTestimonial control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ucTestimonial As Global.CYDAFEN.UI.Testimonial

    '''<summary>
    '''ucCaseStudy control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ucCaseStudy As Global.CYDAFEN.UI.SidebarCaseStudy

    '''<summary>
    '''ucLatestNews control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ucLatestNews As Global.CYDAFEN.UI.SidebarNewsControl

    '''<summary>
    '''ucNewsletter control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ucNewsletter As Global.CYDAFEN.UI.NewsletterSignup
End Class
