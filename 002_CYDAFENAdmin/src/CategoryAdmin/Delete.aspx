<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CategoryDelete" %>
<%@ Register Src="~/Delete.ascx" TagPrefix="uc" TagName="Delete" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:Delete ID="ctlDelete" runat="server" />
</asp:Content>
