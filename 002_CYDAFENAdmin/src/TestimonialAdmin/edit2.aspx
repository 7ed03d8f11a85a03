<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.TestimonialEdit2" %>
<%@ Register Src="~/edit2.ascx" TagPrefix="uc" TagName="edit2" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:edit2 ID="ctlEdit" runat="server" />
</asp:Content>
