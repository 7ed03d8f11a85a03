<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CaseStudyEdit3" %>
<%@ Register Src="~/CaseStudyEdit3Control.ascx" TagPrefix="uc" TagName="CaseStudyEdit3Control" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:CaseStudyEdit3Control ID="ctlEdit" runat="server" />
</asp:Content>
