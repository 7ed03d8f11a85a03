<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/Edit21.ascx" TagPrefix="uc" TagName="Edit21" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:Edit21 ID="ctlEdit" runat="server" />
</asp:Content>
