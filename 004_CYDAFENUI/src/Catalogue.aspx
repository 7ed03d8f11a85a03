<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.Catalogue" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<%@ Register Src="~/CatalogueControl.ascx" TagPrefix="uc" TagName="CatalogueControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <h1><asp:Label ID="lblCatPageTitle" runat="server" /></h1>
    <uc:CatalogueControl ID="tagCatalogue" runat="server" />
</asp:Content>
