<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.TestimonialEdit3" %>
<%@ Register Src="~/Edit3.ascx" TagPrefix="uc" TagName="Edit3" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:Edit3 ID="ctlEdit" runat="server" />
</asp:Content>
