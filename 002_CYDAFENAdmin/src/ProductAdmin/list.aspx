<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.ProductList" %>
<%@ Register Src="~/ProductListControl.ascx" TagPrefix="uc" TagName="ProductListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:ProductListControl ID="ctlList" runat="server" />
</asp:Content>
