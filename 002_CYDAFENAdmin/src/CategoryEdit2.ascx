<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.CategoryEdit2Control" %>
<p><asp:HyperLink ID="hypPage2" runat="server">Page 1</asp:HyperLink> | Page 2</p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <div id="divFields" runat="server">
        <asp:HiddenField ID="txtID" runat="server" />
        <asp:HiddenField ID="txtParentCategory" runat="server" />
        <asp:Label ID="lblHeadline" runat="server" Text="Name" />
        <asp:Label ID="txtName" runat="server" />
        <asp:Repeater ID="repRepeater" runat="server" />
    </div>
    <asp:Button ID="btnBack" runat="server" Text="Back" />
    <asp:Button ID="btnDelete" runat="server" Text="Delete" />
    <asp:Button ID="btnSave" runat="server" Text="Save" />
</div>
