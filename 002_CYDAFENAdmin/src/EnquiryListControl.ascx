<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.EnquiryListControl" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <div class="search">
            <asp:Label ID="Label1" runat="server" Text="Name" /> <asp:TextBox ID="txtSearchName" runat="server" />
            <asp:Label ID="Label11" runat="server" Text="Received" />
            <asp:Label ID="Label8" runat="server" Text="from" /> <asp:TextBox ID="txtSearchDateFrom" runat="server" />
            <asp:Label ID="Label10" runat="server" Text="to" /> <asp:TextBox ID="txtSearchDateTo" runat="server" />
            <asp:Button ID="btnSearch" runat="server" Text="Search" />
            <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        </div>
        <table>
            <tr>
                <th>Name <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="1,a" /><asp:ImageButton ID="btnOB1d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                <th>Company</th>
                <th>E-mail <asp:ImageButton ID="btnOB2a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="2,a" /><asp:ImageButton ID="btnOB2d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="2,d" /></th>
                <th>Telephone <asp:ImageButton ID="btnOB3a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="3,a" /><asp:ImageButton ID="btnOB3d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="3,d" /></th>
                <th>Received <asp:ImageButton ID="btnOB4a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="4,a" /><asp:ImageButton ID="btnOB4d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="4,d" /></th>
                <th>Status <asp:ImageButton ID="btnOB5a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="5,a" /><asp:ImageButton ID="btnOB5d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="5,d" /></th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="edit.aspx?id=<%# Eval("EnquiryID") %>"><%# Eval("EnquiryName") %></a></td>
                        <td><%# Eval("BusinessName") %></td>
                        <td><%# Eval("EnquiryEmail") %></td>
                        <td><%# Eval("EnquiryTelephone") %></td>
                        <td><%# Eval("CreatedDate") %></td>
                        <td><%# Eval("EnquiryStatus") %></td>
                        <td><a href="delete.aspx?id=<%# Eval("EnquiryID") %>&amp;idtext=<%# Server.UrlEncode(Eval("EnquiryName", "{0}")) %>">delete</a></td>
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
