<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.Product" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<%@ Register Src="~/ProductControl.ascx" TagPrefix="uc" TagName="ProductControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <div id="divPageHead" runat="server"><h1><asp:Label ID="labelPageTitle" runat="server" /></h1></div>
    <uc:ProductControl ID="tagProduct" runat="server" />
</asp:Content>
