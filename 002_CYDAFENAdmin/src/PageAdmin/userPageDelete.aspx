<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.userPageDelete" %>
<%@ Register Src="~/userPageDeleteControl.ascx" TagPrefix="uc" TagName="userPageDeleteControl" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <uc:userPageDeleteControl ID="ctlDelete" runat="server" />
</asp:Content>
