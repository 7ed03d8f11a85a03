<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.News" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<%@ Register Src="~/NewsListControl.ascx" TagPrefix="uc" TagName="NewsListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <h1><asp:Label ID="labelPageTitle" runat="server" /></h1>
    <div id="divContent" runat="server"></div>
    <uc:NewsListControl ID="latestnewslist" runat="server" />
</asp:Content>
