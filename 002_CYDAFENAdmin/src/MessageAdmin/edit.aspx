<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.MessageEdit" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <div id="divctlContent" runat="server">
        <div id="divErrorPanel" runat="server" class="error"></div>
        <asp:ValidationSummary ID="valEditSave" runat="server" />
        <div id="divFields" runat="server">
            <asp:HiddenField ID="txtID" runat="server" />
            <asp:Label ID="lblNameLabel" runat="server" Text="Name" />
            <asp:TextBox ID="txtMessageName" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtMessageName" ErrorMessage="Please enter a name" Text="*" /><br />
            <asp:Label ID="lblFirstName" runat="server" Text="Text" />
            <FCKeditorV2:FCKeditor ID="txtMessageText" runat="server" /><br />
            <asp:Button ID="btnSave" runat="server" Text="Save" />
            <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
        </div>
    </div>
</asp:Content>
