<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.UserEdit" %>
<%@ Register Src="~/useredit.ascx" TagPrefix="uc" TagName="useredit" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:useredit ID="ctlEdit" runat="server" />
</asp:Content>
