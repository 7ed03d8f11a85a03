<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.NLListControl" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <div class="search">
            <asp:Label ID="Label7" runat="server" Text="E-mail" /> <asp:TextBox ID="txtRecipientEmail" runat="server" />
            <asp:Label ID="Label11" runat="server" Text="Signed up" />
            <asp:Label ID="Label8" runat="server" Text="from" /> <asp:TextBox ID="txtSearchDateFrom" runat="server" />
            <asp:Label ID="Label10" runat="server" Text="to" /> <asp:TextBox ID="txtSearchDateTo" runat="server" />
            <asp:Button ID="btnSearch" runat="server" Text="Search" />
            <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        </div>
        <table>
            <tr>
                <th>E-mail <asp:ImageButton ID="btnOB2a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="2,a" /><asp:ImageButton ID="btnOB2d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="2,d" /></th>
                <th>Signed up <asp:ImageButton ID="btnOB3a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="3,a" /><asp:ImageButton ID="btnOB3d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="3,d" /></th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="edit.aspx?id=<%# Eval("NLRID") %>"><%# Eval("RecipientEmail") %></a></td>
                        <td><%# Eval("CreatedDate") %></td>
                        <td><a href="Delete.aspx?id=<%# Eval("NLRID") %>&amp;idtext=<%# Server.UrlEncode(Eval("RecipientEmail", "{0}")) %>">delete</a></td>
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
