Option Strict On
Option Explicit On


Partial Public Class CategoryEdit2Control

  '''<summary>
  '''hypPage2 control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents hypPage2 As Global.System.Web.UI.WebControls.HyperLink

  '''<summary>
  '''divctlContent control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents divctlContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl

  '''<summary>
  '''divErrorPanel control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents divErrorPanel As Global.System.Web.UI.HtmlControls.HtmlGenericControl

  '''<summary>
  '''divFields control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents divFields As Global.System.Web.UI.HtmlControls.HtmlGenericControl

  '''<summary>
  '''txtID control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents txtID As Global.System.Web.UI.WebControls.HiddenField

  '''<summary>
  '''txtParentCategory control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents txtParentCategory As Global.System.Web.UI.WebControls.HiddenField

  '''<summary>
  '''lblHeadline control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents lblHeadline As Global.System.Web.UI.WebControls.Label

  '''<summary>
  '''txtName control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents txtName As Global.System.Web.UI.WebControls.Label

  '''<summary>
  '''repRepeater control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents repRepeater As Global.System.Web.UI.WebControls.Repeater

  '''<summary>
  '''btnBack control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents btnBack As Global.System.Web.UI.WebControls.Button

  '''<summary>
  '''btnDelete control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents btnDelete As Global.System.Web.UI.WebControls.Button

  '''<summary>
  '''btnSave control.
  '''</summary>
  '''<remarks>
  '''Auto-generated field.
  '''To modify move field declaration from designer file to code-behind file.
  '''</remarks>
  Protected WithEvents btnSave As Global.System.Web.UI.WebControls.Button
End Class
