Option Strict On
Option Explicit On


Partial Public Class CaseStudyArticleControl

    '''<summary>
    '''lblCaseStudyText control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lblCaseStudyText As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''repHyp2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents repHyp2 As Global.System.Web.UI.WebControls.HyperLink
End Class
