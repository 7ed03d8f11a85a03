<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.CategoryEditControl" %>
<p>Page 1 | <asp:HyperLink ID="hypPage2" runat="server">Page 2</asp:HyperLink></p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:HiddenField ID="txtHiddenStyleID" runat="server" />
        <asp:HiddenField ID="txtParentCategory" runat="server" />
        <asp:HiddenField ID="txtThumbnail" runat="server" />
        <asp:Label ID="lblHeadline" runat="server" AssociatedControlID="txtName" Text="Name" />
        <asp:TextBox ID="txtName" runat="server" />
        <asp:RequiredFieldValidator ID="rfvHeader" runat="server" ControlToValidate="txtName" ErrorMessage="Please enter a name" Text="*" /><br />
        <asp:Label ID="lblCategory" runat="server" AssociatedControlID="ddlCategories" Text="Parent category" />
        <asp:DropDownList ID="ddlCategories" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="ddlCategories" ErrorMessage="Please choose a category" Text="*" /><br />
        <asp:Label ID="Label5" runat="server" AssociatedControlID="txtCaseStudySummary" Text="Summary" />
        <FCKeditorV2:FCKeditor ID="txtCaseStudySummary" runat="server" /><br />
        <asp:Label ID="Label3" runat="server" AssociatedControlID="txtBulletList" Text="Bullet list" />
        <FCKeditorV2:FCKeditor ID="txtBulletList" runat="server" /><br />
        <asp:Label ID="Label7" runat="server" AssociatedControlID="txtMetaTitleText" Text="Meta title" />
        <asp:TextBox ID="txtMetaTitleText" runat="server" /><br />
        <asp:Label ID="Label2" runat="server" AssociatedControlID="txtMetaDescription" Text="Meta description" />
        <asp:TextBox ID="txtMetaDescription" runat="server" TextMode="MultiLine" /><br />
        <asp:Label ID="Label1" runat="server" AssociatedControlID="filThumbnail" Text="Thumbnail" />
        <asp:FileUpload ID="filThumbnail" runat="server" />
        <asp:Image ID="imgThumbnail" runat="server" AlternateText="Thumbnail" /><br />
        <asp:Label ID="Label15" runat="server" AssociatedControlID="chkRemoveThumbnailImage" Text="Remove thumbnail" />
        <asp:CheckBox ID="chkRemoveThumbnailImage" runat="server" /><br />
        <asp:Label ID="Label4" runat="server" AssociatedControlID="chkActive" Text="Active" />
        <asp:CheckBox ID="chkActive" runat="server" Checked="true" /><br />
    </div>
    <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSave" runat="server" Text="Save" />
</div>
