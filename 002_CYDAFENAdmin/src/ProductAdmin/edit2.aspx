<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.ProductEdit2" %>
<%@ Register Src="~/ProductEdit2Control.ascx" TagPrefix="uc" TagName="ProductEdit2" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:ProductEdit2 ID="ctlEdit2" runat="server" />
</asp:Content>
