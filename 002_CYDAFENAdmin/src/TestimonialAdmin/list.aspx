<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.TestimonialList" %>
<%@ Register Src="~/TestimonialListControl.ascx" TagPrefix="uc" TagName="TestimonialListControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:TestimonialListControl ID="ctlList" runat="server" />
</asp:Content>
