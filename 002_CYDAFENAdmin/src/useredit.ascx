<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.UserEditControl" %>
<div id="divPWD" runat="server"><asp:HyperLink ID="hypPage2" runat="server">Set password</asp:HyperLink></div>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <div id="divErrorList" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:Label ID="lblNameLabel" runat="server" Text="Login name" />
        <asp:TextBox ID="txtName" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtName" ErrorMessage="Please enter a login name" Text="*" /><br />
        <asp:Label ID="lblFirstName" runat="server" Text="First name" />
        <asp:TextBox ID="txtFirstName" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtFirstName" ErrorMessage="Please enter a first name" Text="*" /><br />
        <asp:Label ID="Label1" runat="server" Text="Surname" />
        <asp:TextBox ID="txtSurname" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtSurname" ErrorMessage="Please enter a surname" Text="*" /><br />
        <asp:Label ID="Label3" runat="server" Text="User type" />
        <asp:DropDownList ID="ddlUserType" runat="server" /><br />
        <asp:Label ID="Label4" runat="server" Text="Active" />
        <asp:CheckBox ID="radActive" runat="server" Checked="true" /><br />
        <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
        <asp:Button ID="btnSave" runat="server" Text="Save" />
        <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
    </div>
</div>
