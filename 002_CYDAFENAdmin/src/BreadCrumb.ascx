<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.BreadCrumb" %>
<asp:HyperLink ID="lnkCategoryBase" runat="server" NavigateUrl="~/CategoryAdmin/List.aspx">Categories</asp:HyperLink> &gt;
<div id="divBreadCrumb" runat="server"></div>
