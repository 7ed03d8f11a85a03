<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.ProductDelete" %>
<%@ Register Src="~/ProductDeleteControl.ascx" TagPrefix="uc" TagName="ProductDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:ProductDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
