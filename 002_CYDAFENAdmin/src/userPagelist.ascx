<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.userPageListControl" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <div class="search">
            <asp:Label ID="Label1" runat="server" Text="Title" /> <asp:TextBox ID="txtPageMainTitle" runat="server" />
            <asp:Label ID="Label4" runat="server" Text="Content" /> <asp:TextBox ID="txtPageMainContent" runat="server" />
            <asp:Button ID="btnSearch" runat="server" Text="Search" />
            <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        </div>
        <asp:HyperLink ID="repHypEdit" runat="server" NavigateUrl="~/PageAdmin/userPageedit.aspx?id=0" Visible="false">Add a sub page</asp:HyperLink>
        <table>
            <tr>
                <th>Title <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="1,a" /><asp:ImageButton ID="btnOB1d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                <th>Active <asp:ImageButton ID="btnOB5a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="2,a" /><asp:ImageButton ID="btnOB5d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="2,d" /></th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="userPageedit.aspx?id=<%# Eval("PageID") %>"><%# Eval("PageTitle") %></a></td>
                        <td><%# Eval("Active") %></td>
                        <td><a href="userPageDelete.aspx?id=<%# Eval("PageID") %>&amp;idtext=<%# Server.UrlEncode(Eval("PageTitle", "{0}")) %>">delete</a></td>
                    </tr>
                </ItemTemplate>
            </asp:Repeater>
        </table>
        <div class="pager">
            <asp:ImageButton ID="btnFirst" runat="server" AlternateText="first" />
            <asp:ImageButton ID="btnPrev" runat="server" AlternateText="previous" />
            <div id="divPageIndicator" runat="server"></div>
            <asp:ImageButton ID="btnNext" runat="server" AlternateText="next" />
            <asp:ImageButton ID="btnLast" runat="server" AlternateText="last" />
            Page <asp:Label ID="lblCurrentPage" runat="server" />
        </div>
    </ContentTemplate>
</asp:UpdatePanel>
