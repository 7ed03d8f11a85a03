<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.footer" %>
<div class="footer">
    <asp:Image ID="Image1" runat="server" ImageUrl="~/images/logo.png" AlternateText="CYDAFEN" />
    <asp:HyperLink ID="hplTerms" runat="server" NavigateUrl="~/tc.aspx">Terms and conditions</asp:HyperLink> |
    <asp:HyperLink ID="hplPrivacy" runat="server" NavigateUrl="~/privacy.aspx">Privacy</asp:HyperLink> |
    <asp:HyperLink ID="hplSiteMap" runat="server" NavigateUrl="~/Default.aspx">Site map</asp:HyperLink>
    <asp:Image ID="Image2" runat="server" ImageUrl="~/images/logo.png" AlternateText="CYDAFEN" />
</div>
