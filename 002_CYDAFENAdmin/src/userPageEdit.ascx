<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.userPageEditControl" %>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:Label ID="lblPageTitle" runat="server" Text="Title" />
        <asp:TextBox ID="txtPageTitle" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtPageTitle" ErrorMessage="Please enter a title" Text="*" /><br />
        <asp:Label ID="lblCategory" runat="server" Text="Category" />
        <asp:DropDownList ID="ddlCategories" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="ddlCategories" ErrorMessage="Please choose a category" Text="*" /><br />
        <asp:Label ID="lblPageContent" runat="server" Text="Content" />
        <FCKeditorV2:FCKeditor ID="txtPageContent" runat="server" /><br />
        <asp:Label ID="lblBulletList" runat="server" Text="Bullet list" />
        <FCKeditorV2:FCKeditor ID="txtBulletList" runat="server" /><br />
        <asp:Label ID="Label3" runat="server" Text="Meta title" />
        <asp:TextBox ID="txtMetaTitle" runat="server" /><br />
        <asp:Label ID="Label1" runat="server" Text="Meta name" />
        <asp:TextBox ID="txtPageMetaName" runat="server" /><br />
        <asp:Label ID="lblPageMetaContent" runat="server" Text="Meta content" />
        <asp:TextBox ID="txtPageMetaContent" runat="server" /><br />
        <asp:Label ID="Label7" runat="server" Text="Image" />
        <asp:Image ID="imgMainImage" runat="server" /><br />
        <asp:Label ID="Label14" runat="server" Text="Upload image" />
        <asp:FileUpload ID="filMainImage" runat="server" />
        <asp:HiddenField ID="txtMainImage" runat="server" /><br />
        <asp:Label ID="Label15" runat="server" Text="Remove image" />
        <asp:CheckBox ID="chkRemoveImage" runat="server" /><br />
        <asp:Label ID="Label4" runat="server" Text="Active" />
        <asp:CheckBox ID="chkActive" runat="server" /><br />
        <asp:Label ID="Label2" runat="server" Text="Page address" />
        <asp:Label ID="txtPageURL" runat="server" /><br />
        <asp:Button ID="btnSave" runat="server" Text="Save" />
        <asp:Button ID="btnBack" runat="server" Text="Back" CausesValidation="false" />
    </div>
</div>
