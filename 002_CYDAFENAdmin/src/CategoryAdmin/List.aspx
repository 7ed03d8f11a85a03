<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CategoryList" %>
<%@ Register Src="~/ListControl.ascx" TagPrefix="uc" TagName="ListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:ListControl ID="ctlList" runat="server" />
</asp:Content>
