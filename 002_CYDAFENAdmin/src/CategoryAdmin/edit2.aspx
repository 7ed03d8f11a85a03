<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CategoryEdit2" %>
<%@ Register Src="~/CategoryEdit2.ascx" TagPrefix="uc" TagName="CategoryEdit2" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:CategoryEdit2 ID="ctlEdit" runat="server" />
</asp:Content>
