<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.userPageEdit" %>
<%@ Register Src="~/userPageEdit.ascx" TagPrefix="uc" TagName="userPageEdit" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:userPageEdit ID="ctlEdit" runat="server" />
</asp:Content>
