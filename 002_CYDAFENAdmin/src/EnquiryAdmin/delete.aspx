<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.EnquiryDelete" %>
<%@ Register Src="~/DeleteControl.ascx" TagPrefix="uc" TagName="DeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:DeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
