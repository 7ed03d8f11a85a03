<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.EnquiryList" %>
<%@ Register Src="~/EnquiryListControl.ascx" TagPrefix="uc" TagName="EnquiryListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:EnquiryListControl ID="ctlList" runat="server" />
</asp:Content>
