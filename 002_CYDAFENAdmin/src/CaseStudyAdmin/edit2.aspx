<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CaseStudyEdit2" %>
<%@ Register Src="~/caseStudyEdit2.ascx" TagPrefix="uc" TagName="caseStudyEdit2" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:caseStudyEdit2 ID="ctlEdit" runat="server" />
</asp:Content>
