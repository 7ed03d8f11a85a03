<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.EnquiryEdit" %>
<%@ Register Src="~/EditControl.ascx" TagPrefix="uc" TagName="EditControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:EditControl ID="ctlEdit" runat="server" />
</asp:Content>
