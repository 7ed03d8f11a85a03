<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/NewsEdit2Control.ascx" TagPrefix="uc" TagName="NewsEdit2Control" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:NewsEdit2Control ID="ctlEdit" runat="server" />
</asp:Content>
