<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.UserDelete" %>
<%@ Register Src="~/userdelete.ascx" TagPrefix="uc" TagName="userdelete" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:userdelete ID="ctlDelete" runat="server" />
</asp:Content>
