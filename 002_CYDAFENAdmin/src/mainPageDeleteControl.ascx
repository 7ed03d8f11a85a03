<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.mainPageDeleteControl" %>
<div id="divctlContent" runat="server">
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblName" runat="server" /><br />
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
    <div id="divErrorPanel" runat="server" class="error"></div>
</div>
