<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/mainPageEditControl.ascx" TagPrefix="uc" TagName="mainPageEditControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:mainPageEditControl ID="ctlEdit" runat="server" />
</asp:Content>
