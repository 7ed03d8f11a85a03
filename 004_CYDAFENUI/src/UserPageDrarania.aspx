<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.UserPageDrarania" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <h1><asp:Label ID="labelPageTitle" runat="server" /></h1>
    <div id="divContent" runat="server"></div>
    <asp:Image ID="imgProduct" runat="server" ImageUrl="~/images/logo.png" Visible="false" />
    <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="~/Default.aspx">Home</asp:HyperLink> |
    <asp:HyperLink ID="hplContactUs" runat="server" NavigateUrl="~/contactusAddressList.aspx" EnableViewState="false">Contact us about</asp:HyperLink>
</asp:Content>
