<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.CaseStudyDelete" %>
<%@ Register Src="~/CaseStudyDeleteControl.ascx" TagPrefix="uc" TagName="CaseStudyDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:CaseStudyDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
