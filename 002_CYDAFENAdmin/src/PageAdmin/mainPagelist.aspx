<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/mainPageListControl.ascx" TagPrefix="uc" TagName="mainPageListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:mainPageListControl ID="ctlList" runat="server" />
</asp:Content>
