<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.Testimonial" %>
<div id="pnlTestimonials" runat="server" class="sidebox testimonial">
    <h3>Testimonial</h3>
    <asp:Label ID="lblTestimonial" runat="server" />
    <br />
    <asp:Label ID="lblTestimonialSignature" runat="server" CssClass="signature" />
</div>
