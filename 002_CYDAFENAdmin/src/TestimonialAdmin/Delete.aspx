<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.TestimonialDelete" %>
<%@ Register Src="~/TestimonialDeleteControl.ascx" TagPrefix="uc" TagName="TestimonialDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divHeaderText" runat="server"></div>
    <div id="divContent" runat="server"></div>
    <uc:TestimonialDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
