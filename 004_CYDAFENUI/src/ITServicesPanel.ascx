<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.ITServicesPanel" %>
<h2><asp:Label ID="lblITHeader" runat="server" /></h2>
<div id="divITContent" runat="server"></div>
<asp:Repeater ID="rptITSubcategories" runat="server">
    <HeaderTemplate><ul class="itservices"></HeaderTemplate>
    <ItemTemplate>
        <li><asp:HyperLink runat="server" NavigateUrl='<%# "~/UserPage.aspx?id=" + Eval("PageID") %>' Text='<%# Eval("PageTitle") %>' /></li>
    </ItemTemplate>
    <FooterTemplate></ul></FooterTemplate>
</asp:Repeater>
