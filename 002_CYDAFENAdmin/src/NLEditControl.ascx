<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.NLEditControl" %>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:HiddenField ID="txtName" runat="server" />
        <asp:Label ID="lblEmail" runat="server" Text="E-mail" />
        <asp:TextBox ID="txtEmail" runat="server" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" ErrorMessage="Please enter a valid e-mail address" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
        <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
        <asp:Button ID="btnSave" runat="server" Text="Save" />
        <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
    </div>
</div>
