<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.BasePage" %>
<%@ Register Src="~/NLDeleteControl.ascx" TagPrefix="uc" TagName="NLDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <uc:NLDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
