<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.CatalogueControl" %>
<asp:Panel ID="pnlCategoryContent" runat="server">
    <div id="divContent" runat="server"></div>
    <div id="divBulletList" runat="server"></div>
</asp:Panel>
<asp:Panel ID="pnlProducts" runat="server">
    <asp:Repeater ID="rptProducts" runat="server">
        <HeaderTemplate><ul class="products"></HeaderTemplate>
        <ItemTemplate>
            <li><asp:HyperLink runat="server" NavigateUrl='<%# "~/products/" + CleanUrlRewriter(Eval("ProductName", "{0}")) + "-" + Eval("ProductID") + "-" + Request.QueryString["catid"] %>' Text='<%# Eval("ProductName") %>' />
                <%# Eval("ProductDesc1") %></li>
        </ItemTemplate>
        <FooterTemplate></ul></FooterTemplate>
    </asp:Repeater>
</asp:Panel>
<asp:HyperLink ID="hplContactUs" runat="server" NavigateUrl="~/contactusAddressList.aspx" EnableViewState="false">Contact us about</asp:HyperLink>
