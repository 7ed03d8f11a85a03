<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.NewsArticle" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<%@ Register Src="~/NewsArticleControl.ascx" TagPrefix="uc" TagName="NewsArticleControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <h1><asp:Label ID="labelPageTitle" runat="server" /></h1>
    <div id="divContent" runat="server"></div>
    <uc:NewsArticleControl ID="lastNewsList" runat="server" />
</asp:Content>
