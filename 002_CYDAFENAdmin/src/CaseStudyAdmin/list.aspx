<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CaseStudyList" %>
<%@ Register Src="~/ucCaseStudyList.ascx" TagPrefix="uc" TagName="ucCaseStudyList" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:ucCaseStudyList ID="ctlList" runat="server" />
</asp:Content>
