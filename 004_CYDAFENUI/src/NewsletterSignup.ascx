<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.NewsletterSignup" %>
<div class="sidebox newsletter">
    <h3>Newsletter</h3>
    <div id="divFields" runat="server">
        <asp:TextBox ID="txtEmail" runat="server" Text="Email Address" />
        <asp:LinkButton ID="lnkButton" runat="server" OnClick="btnSave_click" ValidationGroup="Newsletter">Sign up</asp:LinkButton>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtEmail" ValidationGroup="Newsletter" ErrorMessage="Please enter your e-mail address" Text="*" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" ValidationGroup="Newsletter" ErrorMessage="Please enter a valid e-mail address" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" />
        <asp:CustomValidator ID="CustomValidator1" runat="server" ControlToValidate="txtEmail" ValidationGroup="Newsletter" ErrorMessage="This e-mail address is already signed up" Text="*" />
    </div>
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valNLSignup" runat="server" ValidationGroup="Newsletter" />
    <div id="divThankYou" runat="server" visible="false"></div>
</div>
