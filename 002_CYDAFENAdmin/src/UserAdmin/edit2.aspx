<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.User2Edit" %>
<%@ Register Src="~/edit2Control.ascx" TagPrefix="uc" TagName="edit2Control" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:edit2Control ID="ctlEdit" runat="server" />
</asp:Content>
