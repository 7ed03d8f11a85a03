<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.TestimonialDelete" %>
<%@ Register Src="~/DeleteControl.2.ascx" TagPrefix="uc" TagName="DeleteControl2" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:DeleteControl2 ID="ctlDelete" runat="server" />
</asp:Content>
