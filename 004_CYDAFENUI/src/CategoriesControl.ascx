<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.CategoriesControl" %>
<%@ Register Src="~/ITServicesPanel.ascx" TagPrefix="uc" TagName="ITServicesPanel" %>
<div id="divContent" runat="server"></div>
<asp:Panel ID="pnlSubCategories" runat="server" />
<asp:Repeater ID="rptProducts" runat="server">
    <HeaderTemplate><ul class="products"></HeaderTemplate>
    <ItemTemplate>
        <li><asp:HyperLink runat="server" NavigateUrl='<%# "~/products/" + CleanUrlRewriter(Eval("ProductName", "{0}")) + "-" + Eval("ProductID") + "-" + Request.QueryString["cid"] %>' Text='<%# Eval("ProductName") %>' />
            <%# Eval("ProductDesc1") %></li>
    </ItemTemplate>
    <FooterTemplate></ul></FooterTemplate>
</asp:Repeater>
<asp:Panel ID="pnlITServices" runat="server">
    <uc:ITServicesPanel ID="ucItServices" runat="server" />
</asp:Panel>
<asp:HyperLink ID="hplContactUs" runat="server" NavigateUrl="~/contactusAddressList.aspx" EnableViewState="false">Contact us about</asp:HyperLink> |
<asp:HyperLink ID="hplContactUsGeneralIT" runat="server" NavigateUrl="~/contactusAddressList.aspx" EnableViewState="false">Contact us about our general IT services</asp:HyperLink>
