' Shows one testimonial in a sidebar. Page_Load chooses an id from cid or from id=1, or leaves it
' at 0, and passes it with any pid to GetTestimonialDetails. GetTestimonialDetails takes a product
' match when pid is positive, a lookup by id when id is positive, and a random testimonial
' otherwise. It then fills the text and signature labels.
Imports CYDAFEN.Entities
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Class Testimonial
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim id As Integer = Nothing
        Dim productID As Integer = Nothing
        Dim parentID As Integer = Nothing

        If Request.QueryString("pid") = "" Then
            If Request.QueryString("cid") <> "" Then
                id = Convert.ToInt32(Request.QueryString("cid"))
                GetTestimonialDetails(id, 0, parentID)
            End If
            If Request.QueryString("id") = "1" Then
                id = Convert.ToInt32(Request.QueryString("id"))
                GetTestimonialDetails(id, 0, parentID)
            End If
            ' With neither cid nor id=1 set, id stays 0 and a random testimonial is shown. An
            ' explicit cid=0 also ends here, after a first random load.
            If (id = 0) Then
                GetTestimonialDetails(0, 0, parentID)
            End If
        Else
            id = Convert.ToInt32(Request.QueryString("cid"))
            productID = Convert.ToInt32(Request.QueryString("pid"))
            GetTestimonialDetails(id, productID, parentID)
        End If

    End Sub

    ''' <summary>
    ''' The second argument selects the product lookup, so Page_Load's pid lands there. With no
    ''' testimonial, or one with empty text, pnlTestimonials is hidden.
    ''' </summary>
    Private Sub GetTestimonialDetails(ByVal id As Integer, ByVal productID As Integer, ByVal parentID As Integer)
        Dim db = New CYDAFEN.DAL.dbMainTestimonial
        Dim item As entMainTestimonial
        If productID > 0 Then
            item = db.GetItemSideBar_Product(id, productID)
        Else
            ' A zero or negative id falls through to the random pick.
            If id > 0 Then
                item = db.GetItemSideBar(id)
            Else
                item = db.GetItemSideBar_Random()
            End If
        End If
        ' And evaluates both tests. A Nothing Testimonial compares equal to "", so it is treated
        ' as empty text.
        If Not item.CaseStudyID Is Nothing And Not item.Testimonial = "" Then
            With item
                lblTestimonial.Text = .Testimonial
                lblTestimonialSignature.Text = .TestimonialSignature

            End With
        Else
            pnlTestimonials.Visible = False
        End If
    End Sub

End Class
