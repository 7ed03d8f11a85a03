<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/NLEditControl.ascx" TagPrefix="uc" TagName="NLEditControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:NLEditControl ID="ctlEdit" runat="server" />
</asp:Content>
