<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.ProductListControl" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtSearchName" Text="Name or short description" />
        <asp:TextBox ID="txtSearchName" runat="server" />
        <asp:Label ID="Label6" runat="server" Text="Consultant" Visible="false" />
        <asp:DropDownList ID="ddlConsultant" runat="server" Visible="false" />
        <asp:Button ID="btnSearch" runat="server" Text="Search" />
        <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        <p><asp:HyperLink ID="repHypEdit" runat="server" NavigateUrl="~/ProductAdmin/edit1.aspx?id=0">Add a product</asp:HyperLink></p>
        <table>
            <tr>
                <th>Name <asp:ImageButton ID="btnOB5a" runat="server" AlternateText="A-Z" OnCommand="btnOrderBy_Click" CommandArgument="5,a" />
                    <asp:ImageButton ID="btnOB5d" runat="server" AlternateText="Z-A" OnCommand="btnOrderBy_Click" CommandArgument="5,d" /></th>
                <th>Short description <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="A-Z" OnCommand="btnOrderBy_Click" CommandArgument="1,a" />
                    <asp:ImageButton ID="btnOB1d" runat="server" AlternateText="Z-A" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                <th>Active</th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="edit1.aspx?id=<%# Eval("ProductID") %>"><%# Eval("ProductName") %></a></td>
                        <td><%# Eval("ProductDesc3") %></td>
                        <td><%# Eval("Active") %></td>
                        <td><a href="Delete.aspx?id=<%# Eval("ProductID") %>&amp;idtext=<%# Server.UrlEncode(Eval("ProductName", "{0}")) %>">delete</a></td>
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
