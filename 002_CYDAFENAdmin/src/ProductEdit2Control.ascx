<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.ProductEdit2Control" %>
<p><asp:HyperLink ID="hypPage1" runat="server">Page 1</asp:HyperLink> | Page 2</p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblProductname" runat="server" AssociatedControlID="txtProductName" Text="Name" />
    <asp:TextBox ID="txtProductName" runat="server" ReadOnly="true" /><br />
    <asp:Label ID="Label2" runat="server" AssociatedControlID="txtProductDesc3" Text="Short description" />
    <asp:TextBox ID="txtProductDesc3" runat="server" TextMode="MultiLine" /><br />
    <asp:Label ID="Label12" runat="server" AssociatedControlID="txtProductDesc2" Text="Details" />
    <FCKeditorV2:FCKeditor ID="txtProductDesc2" runat="server" /><br />
    <asp:Label ID="Label1" runat="server" AssociatedControlID="txtProductDesc1" Text="Summary" />
    <FCKeditorV2:FCKeditor ID="txtProductDesc1" runat="server" /><br />
    <asp:HyperLink ID="btnBack" runat="server">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSaveNext" runat="server" Text="Save and next" />
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/ProductAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
