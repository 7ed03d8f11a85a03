<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.UserList" %>
<%@ Register Src="~/UserListControl.ascx" TagPrefix="uc" TagName="UserListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:UserListControl ID="ctlList" runat="server" />
</asp:Content>
