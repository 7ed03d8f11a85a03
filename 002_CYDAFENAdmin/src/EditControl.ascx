<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.EnquiryEditControl" %>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:Label ID="Label5" runat="server" Text="Areas of interest" />
        <asp:Label ID="lblAreasOfInterest" runat="server" /><br />
        <asp:Label ID="lblHeadline" runat="server" Text="Name" />
        <asp:TextBox ID="txtName" runat="server" ReadOnly="true" /><br />
        <asp:Label ID="Label4" runat="server" Text="Company" />
        <asp:TextBox ID="txtBusinessName" runat="server" ReadOnly="true" /><br />
        <asp:Label ID="Label7" runat="server" Text="E-mail" />
        <asp:TextBox ID="txtEmail" runat="server" ReadOnly="true" /><br />
        <asp:Label ID="Label6" runat="server" Text="Telephone" />
        <asp:TextBox ID="txtTelephone" runat="server" ReadOnly="true" /><br />
        <asp:Label ID="Label2" runat="server" Text="Fax" />
        <asp:TextBox ID="txtFax" runat="server" ReadOnly="true" /><br />
        <asp:Label ID="Label1" runat="server" Text="Received" />
        <asp:TextBox ID="txtDate" runat="server" ReadOnly="true" /><br />
        <asp:Label ID="Label3" runat="server" Text="Message" />
        <textarea id="txtMessage" runat="server" rows="8" cols="60" readonly="readonly"></textarea><br />
        <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
    </div>
</div>
