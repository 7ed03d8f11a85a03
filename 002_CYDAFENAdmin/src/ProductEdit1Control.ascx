<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.ProductEdit1Control" %>
<p>Page 1 | <asp:HyperLink ID="hypPage2" runat="server">Page 2</asp:HyperLink></p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:HiddenField ID="txtProductType" runat="server" />
    <div id="divAsNew" runat="server">
        <asp:Button ID="btnCreateAsNew" runat="server" Text="Create as new" Visible="false" />
        <asp:Label ID="lblSaveAsNew" runat="server" />
    </div>
    <asp:Label ID="lblProductname" runat="server" AssociatedControlID="txtProductName" Text="Name" />
    <asp:TextBox ID="txtProductName" runat="server" />
    <asp:RequiredFieldValidator ID="rfvHeader" runat="server" ControlToValidate="txtProductName" ErrorMessage="Please enter a name" Text="*" /><br />
    <asp:Label ID="Label2" runat="server" AssociatedControlID="txtProductDesc1" Text="Summary" />
    <asp:TextBox ID="txtProductDesc1" runat="server" TextMode="MultiLine" /><br />
    <asp:Label ID="Label12" runat="server" AssociatedControlID="txtProductDesc2" Text="Details" />
    <FCKeditorV2:FCKeditor ID="txtProductDesc2" runat="server" /><br />
    <asp:Label ID="Label11" runat="server" AssociatedControlID="chkActive" Text="Active" />
    <asp:CheckBox ID="chkActive" runat="server" Checked="true" /><br />
    <asp:HyperLink ID="btnBack" runat="server" NavigateUrl="~/ProductAdmin/list.aspx">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSaveNext" runat="server" Text="Save and next" />
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/ProductAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
