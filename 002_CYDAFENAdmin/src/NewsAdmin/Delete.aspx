<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/NewsDeleteControl.ascx" TagPrefix="uc" TagName="NewsDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:NewsDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
