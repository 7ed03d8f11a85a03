<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.Categories" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<%@ Register Src="~/CategoriesControl.ascx" TagPrefix="uc" TagName="CategoriesControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <h1><asp:Label ID="lblCatPageTitle" runat="server" /></h1>
    <uc:CategoriesControl ID="tagCategories" runat="server" />
</asp:Content>
