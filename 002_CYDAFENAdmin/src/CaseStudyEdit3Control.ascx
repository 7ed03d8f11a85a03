<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.CaseStudyEdit3Control" %>
<p><asp:HyperLink ID="hypPage1" runat="server">Step 1</asp:HyperLink> | <asp:HyperLink ID="hypPage2" runat="server">Step 2</asp:HyperLink> | Step 3</p>
<div id="divctlContent" runat="server">
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblHeadline" runat="server" AssociatedControlID="txtCaseStudyHeadline" Text="Headline" />
    <asp:TextBox ID="txtCaseStudyHeadline" runat="server" ReadOnly="true" />
    <br />
    <asp:Label ID="Label1" runat="server" Text="Show this case study under:" />
    <br />
    <asp:CheckBox ID="chkCategoryDrarania" runat="server" Text="Drarania" />
    <br />
    <asp:CheckBox ID="chkCategorySmall" runat="server" Text="Small Business" />
    <asp:Repeater ID="rptCategorySmall" runat="server">
        <ItemTemplate>
            <div>
                <asp:HiddenField ID="hid" runat="server" Value='<%# Eval("CategoryID") + "," + Eval("ParentCategoryID") %>' />
                <asp:CheckBox ID="chkCategoryItemSmall" runat="server" Text='<%# Eval("CategoryName") %>' />
                <asp:Repeater ID="rptCategorySmallProducts" runat="server">
                    <ItemTemplate>
                        <asp:CheckBox ID="chkProductItemSmall" runat="server" Text='<%# Eval("ProductName") %>' />
                        <asp:HiddenField ID="hidProduct" runat="server" Value='<%# Eval("ProductID") %>' />
                    </ItemTemplate>
                </asp:Repeater>
            </div>
        </ItemTemplate>
    </asp:Repeater>
    <br />
    <asp:CheckBox ID="chkCategoryMedium" runat="server" Text="Medium Business" />
    <asp:Repeater ID="rptCategoryMedium" runat="server">
        <ItemTemplate>
            <div>
                <asp:HiddenField ID="hid" runat="server" Value='<%# Eval("CategoryID") + "," + Eval("ParentCategoryID") %>' />
                <asp:CheckBox ID="chkCategoryItemMedium" runat="server" Text='<%# Eval("CategoryName") %>' />
                <asp:Repeater ID="rptCategoryMediumProducts" runat="server">
                    <ItemTemplate>
                        <asp:CheckBox ID="chkProductItemMedium" runat="server" Text='<%# Eval("ProductName") %>' />
                        <asp:HiddenField ID="hidProduct" runat="server" Value='<%# Eval("ProductID") %>' />
                    </ItemTemplate>
                </asp:Repeater>
            </div>
        </ItemTemplate>
    </asp:Repeater>
    <br />
    <asp:HyperLink ID="btnBack" runat="server">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" />
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/CaseStudyAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
