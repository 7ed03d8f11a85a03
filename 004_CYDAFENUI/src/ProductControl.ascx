<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.ProductControl" %>
<div id="divContent" runat="server"></div>
<asp:HyperLink ID="hplContactUs" runat="server" NavigateUrl="~/contactusAddressList.aspx" EnableViewState="false">Contact us about</asp:HyperLink>
<asp:Image ID="imgProduct" runat="server" ImageUrl="~/uploads/images/" EnableViewState="false" />
<div id="divBulletList" runat="server"></div>
<div id="divExtraProductList" runat="server" visible="false">
    <asp:Image ID="Image2" runat="server" ImageUrl="~/images/noimage.png" />
    <asp:Image ID="Image1" runat="server" ImageUrl="~/images/noimage.png" />
</div>
