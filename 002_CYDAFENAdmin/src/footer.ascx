<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.footer" %>
<%@ Register Src="~/NavFooter.ascx" TagPrefix="uc" TagName="NavFooter" %>
<div class="footer">
    <asp:Image ID="Image1" runat="server" ImageUrl="~/images/logo.png" AlternateText="CYDAFEN" />
    <uc:NavFooter ID="NavFooterControl" runat="server" />
</div>
