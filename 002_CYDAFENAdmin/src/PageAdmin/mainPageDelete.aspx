<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/mainPageDeleteControl.ascx" TagPrefix="uc" TagName="mainPageDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:mainPageDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
