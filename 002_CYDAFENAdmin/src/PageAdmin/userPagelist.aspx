<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.userPageList" %>
<%@ Register Src="~/userPagelist.ascx" TagPrefix="uc" TagName="userPagelist" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:userPagelist ID="ctlList" runat="server" />
</asp:Content>
