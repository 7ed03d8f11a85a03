<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.NavFooter" %>
<div id="divctlContent" runat="server">CYDAFEN site administration</div>
