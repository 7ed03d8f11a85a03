<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/NewsEditControl.ascx" TagPrefix="uc" TagName="NewsEditControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:NewsEditControl ID="ctlEdit" runat="server" />
</asp:Content>
