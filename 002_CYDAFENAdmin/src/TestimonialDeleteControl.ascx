<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.TestimonialDeleteControl" %>
<div id="divctlContent" runat="server">
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblNameHeader" runat="server" Text="Delete this testimonial?" />
    <asp:Label ID="lblName" runat="server" />
    <br />
    <asp:Button ID="btnDelete" runat="server" Text="Delete" />
    <asp:Button ID="btnBack" runat="server" Text="Back" />
    <div id="divErrorPanel" runat="server" class="error"></div>
</div>
