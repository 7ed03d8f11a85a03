<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CaseStudyEdit1" %>
<%@ Register Src="~/CaseStudyEdit1Control.ascx" TagPrefix="uc" TagName="CaseStudyEdit1Control" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:CaseStudyEdit1Control ID="ctlEdit" runat="server" />
</asp:Content>
