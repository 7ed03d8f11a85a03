<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.UserEdit2Control" %>
<asp:HyperLink ID="hypPage1" runat="server">User details</asp:HyperLink>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <div id="divErrorList" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:Label ID="lblNameLabel" runat="server" Text="Login name" />
        <asp:Label ID="txtName" runat="server" /><br />
        <asp:Label ID="Label2" runat="server" Text="Password" />
        <asp:TextBox ID="txtPassword" runat="server" TextMode="Password" /><br />
        <asp:Label ID="Label5" runat="server" Text="Re-enter password" />
        <asp:TextBox ID="txtPassword2" runat="server" TextMode="Password" /><br />
        <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
        <asp:Button ID="btnSave" runat="server" Text="Save" />
        <asp:Button ID="btnExit" runat="server" Text="Exit" CausesValidation="false" />
    </div>
</div>
