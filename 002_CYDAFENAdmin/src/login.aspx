<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.Login" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <div id="divContent2" runat="server">
        <div id="divErrorPanel" runat="server" class="error"></div>
        <asp:ValidationSummary ID="valEditSave" runat="server" />
        <div id="divFields" runat="server">
            <asp:Label ID="lblUID" runat="server" AssociatedControlID="txtUID" Text="User name" />
            <asp:TextBox ID="txtUID" runat="server" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtUID" ErrorMessage="Please enter your user name" Text="*" />
            <br />
            <asp:Label ID="lblPWD" runat="server" AssociatedControlID="txtPwd" Text="Password" />
            <asp:TextBox ID="txtPwd" runat="server" TextMode="Password" />
            <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtPwd" ErrorMessage="Please enter your password" Text="*" />
            <br />
            <asp:Button ID="btnSubmit" runat="server" Text="Log in" />
        </div>
    </div>
</asp:Content>
