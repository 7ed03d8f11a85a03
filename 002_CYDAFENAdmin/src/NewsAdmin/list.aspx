<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/NewsListControl.ascx" TagPrefix="uc" TagName="NewsListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:NewsListControl ID="ctlList" runat="server" />
</asp:Content>
