<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.ProductEdit3Control" %>
<%@ Register Src="~/SelectorBox.ascx" TagPrefix="uc" TagName="SelectorBox" %>
<p><asp:HyperLink ID="hypPage1" runat="server">Page 1</asp:HyperLink> | Page 3</p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblProductname" runat="server" AssociatedControlID="txtProductName" Text="Name" />
    <asp:TextBox ID="txtProductName" runat="server" ReadOnly="true" /><br />
    <asp:Label ID="Label1" runat="server" Text="Categories" />
    <uc:SelectorBox ID="ctlCategories" runat="server" HeightOfBox="120" /><br />
    <asp:Label ID="Label9" runat="server" Text="Remove from catalogue" Visible="false" />
    <asp:CheckBox ID="chkRemoveProdCatalogue" runat="server" Visible="false" />
    <asp:Label ID="Label4" runat="server" AssociatedControlID="filThumbnail" Text="Thumbnail" />
    <asp:HiddenField ID="txtThumbnail" runat="server" />
    <asp:FileUpload ID="filThumbnail" runat="server" />
    <asp:Image ID="imgThumbnail" runat="server" AlternateText="Thumbnail" /><br />
    <asp:Label ID="Label15" runat="server" AssociatedControlID="chkRemoveThumbnailImage" Text="Remove thumbnail" />
    <asp:CheckBox ID="chkRemoveThumbnailImage" runat="server" /><br />
    <asp:HyperLink ID="btnBack" runat="server">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSaveNext" runat="server" Text="Save" />
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/ProductAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
