<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.NewsEditControl" %>
<p>Step 1 | <asp:HyperLink ID="hypPage2" runat="server">Step 2</asp:HyperLink></p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <asp:CustomValidator ID="CustomValidator1" runat="server" Display="None" />
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:Label ID="lblHeadline" runat="server" AssociatedControlID="txtNewsHeadline" Text="Headline" />
        <asp:TextBox ID="txtNewsHeadline" runat="server" />
        <asp:RequiredFieldValidator ID="rfvHeader" runat="server" ControlToValidate="txtNewsHeadline" ErrorMessage="Please enter a headline" Text="*" />
        <br />
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtDate" Text="Date (dd/mm/yyyy)" />
        <asp:TextBox ID="txtDate" runat="server" />
        <asp:Image ID="btnDateFrom" runat="server" AlternateText="" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator3" runat="server" ControlToValidate="txtDate" ValidationExpression="\d{1,2}/\d{1,2}/\d{4}" ErrorMessage="Please enter the date as dd/mm/yyyy" Text="*" />
        <br />
        <asp:Label ID="Label5" runat="server" Text="Summary" />
        <FCKeditorV2:FCKeditor ID="txtNewsSummary" runat="server" />
        <br />
        <asp:Label ID="Label6" runat="server" Text="Text" />
        <FCKeditorV2:FCKeditor ID="txtNewstext" runat="server" />
        <br />
        <asp:Label ID="Label2" runat="server" Text="Thumbnail" />
        <asp:Image ID="imgThumbnail" runat="server" AlternateText="thumbnail" />
        <asp:Label ID="Label14" runat="server" AssociatedControlID="filThumbnail" Text="New thumbnail" />
        <asp:FileUpload ID="filThumbnail" runat="server" />
        <asp:HiddenField ID="txtThumbnail" runat="server" />
        <asp:Label ID="Label15" runat="server" AssociatedControlID="chkRemoveThumbnailImage" Text="Remove thumbnail" />
        <asp:CheckBox ID="chkRemoveThumbnailImage" runat="server" />
        <br />
        <asp:Label ID="Label3" runat="server" Text="Main image" />
        <asp:Image ID="imgMainImage" runat="server" AlternateText="main image" />
        <asp:Label ID="Label7" runat="server" AssociatedControlID="filMainImage" Text="New main image" />
        <asp:FileUpload ID="filMainImage" runat="server" />
        <asp:HiddenField ID="txtMainImage" runat="server" />
        <asp:Label ID="Label8" runat="server" AssociatedControlID="chkRemoveMainImage" Text="Remove main image" />
        <asp:CheckBox ID="chkRemoveMainImage" runat="server" />
        <br />
        <asp:Label ID="Label4" runat="server" AssociatedControlID="chkActive" Text="Active" />
        <asp:CheckBox ID="chkActive" runat="server" Checked="true" />
    </div>
    <asp:HyperLink ID="btnBack" runat="server" NavigateUrl="~/NewsAdmin/list.aspx">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSaveNext" runat="server" Text="Save and next" />
    <asp:Button ID="btnExit" runat="server" Text="Save" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/NewsAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
