<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.CategoryListControl" %>
<%@ Register Src="~/BreadCrumb.ascx" TagPrefix="uc" TagName="BreadCrumb" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <asp:HiddenField ID="txtParentCategory" runat="server" />
        <uc:BreadCrumb ID="ucBreadCrumb" runat="server" />
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtSearchName" Text="Name" />
        <asp:TextBox ID="txtSearchName" runat="server" />
        <asp:Label ID="Label9" runat="server" AssociatedControlID="radActive" Text="Active" />
        <asp:RadioButtonList ID="radActive" runat="server" RepeatDirection="Horizontal" RepeatLayout="Flow">
            <asp:ListItem Value="1" Text="Active" />
            <asp:ListItem Value="2" Text="Inactive" />
            <asp:ListItem Value="3" Text="All" Selected="True" />
        </asp:RadioButtonList>
        <asp:Button ID="btnSearch" runat="server" Text="Search" />
        <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        <p>
            <asp:HyperLink ID="hypParentCategory" runat="server">Up one level</asp:HyperLink>
            <asp:HyperLink ID="repHypEdit" runat="server">Add a category here</asp:HyperLink>
            <a href="../ProductAdmin/list.aspx">All products</a>
        </p>
        <table>
            <tr>
                <th>Name <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="A-Z" OnCommand="btnOrderBy_Click" CommandArgument="1,a" />
                    <asp:ImageButton ID="btnOB1d" runat="server" AlternateText="Z-A" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                <th>Sub-categories <asp:ImageButton ID="ImageButton1" runat="server" AlternateText="0-9" OnCommand="btnOrderBy_Click" CommandArgument="3,a" />
                    <asp:ImageButton ID="ImageButton2" runat="server" AlternateText="9-0" OnCommand="btnOrderBy_Click" CommandArgument="3,d" /></th>
                <th>Active <asp:ImageButton ID="btnOB2a" runat="server" AlternateText="0-1" OnCommand="btnOrderBy_Click" CommandArgument="2,a" />
                    <asp:ImageButton ID="btnOB2d" runat="server" AlternateText="1-0" OnCommand="btnOrderBy_Click" CommandArgument="2,d" /></th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="List.aspx?cid=<%# Eval("CategoryID") %>"><%# Eval("CategoryName") %></a></td>
                        <td><%# Eval("CountOfSubs") %></td>
                        <td><%# Eval("Active") %></td>
                        <td><a href="Edit.aspx?id=<%# Eval("CategoryID") %>&amp;cid=<%# Eval("ParentCategoryID") %>">edit</a>
                            <a href="Delete.aspx?id=<%# Eval("CategoryID") %>&amp;idtext=<%# Server.UrlEncode(Eval("CategoryName", "{0}")) %>&amp;cid=<%# Eval("ParentCategoryID") %>">delete</a>
                            <a href="../ProductAdmin/list.aspx?cid=<%# Eval("CategoryID") %>">products</a></td>
                    </tr>
                </ItemTemplate>
            </asp:Repeater>
        </table>
        <asp:ImageButton ID="btnFirst" runat="server" AlternateText="First" />
        <asp:ImageButton ID="btnPrev" runat="server" AlternateText="Previous" />
        <div id="divPageIndicator" runat="server"></div>
        <asp:ImageButton ID="btnNext" runat="server" AlternateText="Next" />
        <asp:ImageButton ID="btnLast" runat="server" AlternateText="Last" />
        Page <asp:Label ID="lblCurrentPage" runat="server" />
    </ContentTemplate>
</asp:UpdatePanel>
