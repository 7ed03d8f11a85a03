<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CategoryEdit" %>
<%@ Register Src="~/CategoryEditControl.ascx" TagPrefix="uc" TagName="CategoryEditControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:CategoryEditControl ID="ctlEdit" runat="server" />
</asp:Content>
