<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.Logout" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <div id="divContent2" runat="server">
        <asp:Button ID="btnSubmit" runat="server" Text="Log out" />
    </div>
</asp:Content>
