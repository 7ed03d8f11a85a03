<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.ProductEdit1" %>
<%@ Register Src="~/ProductEdit1Control.ascx" TagPrefix="uc" TagName="ProductEdit1" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:ProductEdit1 ID="ctlEdit1" runat="server" />
</asp:Content>
