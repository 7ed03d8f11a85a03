<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.TestimonialEdit2Control" %>
<p><asp:HyperLink ID="hypPage1" runat="server">Step 1</asp:HyperLink> | Step 2 | <asp:HyperLink ID="hypPage3" runat="server">Step 3</asp:HyperLink></p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <asp:CustomValidator ID="CustomValidator1" runat="server" Display="None" />
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblHeadline" runat="server" AssociatedControlID="txtCaseStudyHeadline" Text="Headline" />
    <asp:TextBox ID="txtCaseStudyHeadline" runat="server" ReadOnly="true" />
    <br />
    <asp:Label ID="Label1" runat="server" AssociatedControlID="txtTestimonial" Text="Testimonial" />
    <asp:TextBox ID="txtTestimonial" runat="server" TextMode="MultiLine" Rows="6" Columns="60" />
    <br />
    <asp:Label ID="Label2" runat="server" AssociatedControlID="txtTestimonialSignature" Text="Signature" />
    <asp:TextBox ID="txtTestimonialSignature" runat="server" />
    <br />
    <asp:HyperLink ID="btnBack" runat="server">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSaveNext" runat="server" Text="Save and next" />
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/TestimonialAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
