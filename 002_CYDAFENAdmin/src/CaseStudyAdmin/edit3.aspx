<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CaseStudyEdit3" %>
<%@ Register Src="~/CategoryEdit3.ascx" TagPrefix="uc" TagName="CategoryEdit3" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:CategoryEdit3 ID="ctlEdit" runat="server" />
</asp:Content>
