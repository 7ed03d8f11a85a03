<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.UserPage" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <h1><asp:Label ID="labelPageTitle" runat="server" /></h1>
    <div id="divContent" runat="server"></div>
    <div id="divBulletList" runat="server"></div>
    <asp:Image ID="imgProduct" runat="server" ImageUrl="~/uploads/images/" Visible="false" EnableViewState="false" />
    <asp:HyperLink ID="hplContactUs" runat="server" NavigateUrl="~/contactusAddressList.aspx" EnableViewState="false">Contact us about</asp:HyperLink>
</asp:Content>
