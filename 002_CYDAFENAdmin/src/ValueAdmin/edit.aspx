<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.ValueEdit" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <div id="divctlContent" runat="server">
        <div id="divErrorPanel" runat="server" class="error"></div>
        <asp:ValidationSummary ID="valEditSave" runat="server" />
        <div id="divFields" runat="server">
            <asp:HiddenField ID="txtID" runat="server" />
            <asp:Label ID="lblNameLabel" runat="server" Text="Name" />
            <asp:TextBox ID="txtValueName" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtValueName" ErrorMessage="Please enter a name" Text="*" /><br />
            <asp:Label ID="lblFirstName" runat="server" Text="Value" />
            <asp:TextBox ID="txtValueText" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtValueText" ErrorMessage="Please enter a value" Text="*" /><br />
            <asp:Button ID="btnSave" runat="server" Text="Save" />
            <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
        </div>
    </div>
</asp:Content>
