<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.Breadcrumb" %>
<div class="breadcrumb">
    <asp:HyperLink ID="lnkHome" runat="server" NavigateUrl="~/Default.aspx">Home</asp:HyperLink>
    <asp:Label ID="lblCat" runat="server" Text="&gt;" />
    <asp:HyperLink ID="lnkCategory" runat="server" Visible="false" />
    <asp:Label ID="lblSubCat" runat="server" Text="&gt;" Visible="false" />
    <asp:HyperLink ID="lnkSubCategory" runat="server" Visible="false" />
    <asp:Label ID="LblProduct" runat="server" Text="&gt;" Visible="false" />
    <asp:HyperLink ID="lnkProduct" runat="server" Visible="false" />
    <asp:Label ID="lblContact" runat="server" Text="&gt;" Visible="false" />
    <asp:HyperLink ID="lnkPage" runat="server" />
    <span id="spnBreadDetails" runat="server"></span>
</div>
