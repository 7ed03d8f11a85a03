<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.TestimonialEdit1" %>
<%@ Register Src="~/Edit1Control.ascx" TagPrefix="uc" TagName="Edit1Control" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:Edit1Control ID="ctlEdit" runat="server" />
</asp:Content>
