<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.NewsEdit2Control" %>
<p><asp:HyperLink ID="hypPage1" runat="server">Step 1</asp:HyperLink> | Step 2</p>
<div id="divctlContent" runat="server">
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblNewsArticle" runat="server" AssociatedControlID="txtNewsArticle" Text="Headline" />
    <asp:TextBox ID="txtNewsArticle" runat="server" ReadOnly="true" />
    <br />
    <asp:Label ID="Label1" runat="server" Text="Show this article under:" />
    <br />
    <asp:CheckBox ID="chkBoxGeneral" runat="server" Text="General news" />
    <br />
    <asp:CheckBox ID="chkCategoryDrarania" runat="server" Text="Drarania" />
    <br />
    <asp:CheckBox ID="chkCategorySmall" runat="server" Text="Small Business" />
    <asp:Repeater ID="rptCategorySmallProducts" runat="server">
        <ItemTemplate>
            <asp:CheckBox ID="chkProductItemSmall" runat="server" Text='<%# Eval("ProductName") %>' />
            <asp:HiddenField ID="hidProduct" runat="server" Value='<%# Eval("ProductID") %>' />
        </ItemTemplate>
    </asp:Repeater>
    <br />
    <asp:CheckBox ID="chkCategoryMedium" runat="server" Text="Medium Business" />
    <asp:Repeater ID="rptCategoryMediumProducts" runat="server">
        <ItemTemplate>
            <asp:CheckBox ID="chkProductItemMedium" runat="server" Text='<%# Eval("ProductName") %>' />
            <asp:HiddenField ID="hidProduct" runat="server" Value='<%# Eval("ProductID") %>' />
        </ItemTemplate>
    </asp:Repeater>
    <br />
    <asp:HyperLink ID="btnBack" runat="server">Back</asp:HyperLink>
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/NewsAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
