<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.header" %>
<div class="header">
    <asp:HyperLink ID="hplHome" runat="server" NavigateUrl="~/Default.aspx">Home</asp:HyperLink> |
    <asp:HyperLink ID="hplAbout" runat="server" NavigateUrl="~/about.aspx">About us</asp:HyperLink> |
    <asp:HyperLink ID="hplSmallBusiness" runat="server" NavigateUrl="~/solutions/CYDAFEN-Small Business-2">Small business</asp:HyperLink> |
    <asp:HyperLink ID="hplMediumBusiness" runat="server" NavigateUrl="~/solutions/CYDAFEN-Medium Business-3">Medium business</asp:HyperLink> |
    <asp:HyperLink ID="hplDrarania" runat="server" NavigateUrl="~/solutions/Drarania-1">Drarania</asp:HyperLink> |
    <asp:HyperLink ID="hplPartners" runat="server" NavigateUrl="~/partners.aspx">Partners</asp:HyperLink> |
    <asp:HyperLink ID="hplContact" runat="server" NavigateUrl="~/contactusAddressList.aspx">Contact us</asp:HyperLink>
</div>
