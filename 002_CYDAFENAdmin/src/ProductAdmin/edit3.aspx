<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.ProductEdit3" %>
<%@ Register Src="~/ProductEdit3.ascx" TagPrefix="uc" TagName="ProductEdit3" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:ProductEdit3 ID="ctlEdit3" runat="server" />
</asp:Content>
