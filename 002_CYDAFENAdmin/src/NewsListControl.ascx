<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.NewsListControl" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <asp:Label ID="Label1" runat="server" AssociatedControlID="txtSearchHeadline" Text="Headline" />
        <asp:TextBox ID="txtSearchHeadline" runat="server" />
        <asp:Label ID="Label7" runat="server" AssociatedControlID="txtSearchSummary" Text="Summary" />
        <asp:TextBox ID="txtSearchSummary" runat="server" />
        <br />
        <asp:Label ID="Label11" runat="server" Text="Date" />
        <asp:Label ID="Label8" runat="server" AssociatedControlID="txtSearchDateFrom" Text="from (dd/mm/yyyy)" />
        <asp:TextBox ID="txtSearchDateFrom" runat="server" />
        <asp:Image ID="btnDateFrom" runat="server" AlternateText="" />
        <asp:Label ID="Label10" runat="server" AssociatedControlID="txtSearchDateTo" Text="to" />
        <asp:TextBox ID="txtSearchDateTo" runat="server" />
        <asp:Image ID="btnDateTo" runat="server" AlternateText="" />
        <br />
        <asp:Label ID="Label9" runat="server" Text="Show" />
        <asp:RadioButtonList ID="radActive" runat="server" RepeatDirection="Horizontal" RepeatLayout="Flow">
            <asp:ListItem Value="1" Text="Active" />
            <asp:ListItem Value="2" Text="Inactive" />
            <asp:ListItem Value="3" Text="All" Selected="True" />
        </asp:RadioButtonList>
        <asp:Button ID="btnSearch" runat="server" Text="Search" />
        <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        <p><asp:HyperLink ID="repHypEdit" runat="server" NavigateUrl="~/NewsAdmin/edit.aspx?id=0">Add a news article</asp:HyperLink></p>
        <table>
            <tr>
                <th>Headline <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="1,a" /><asp:ImageButton ID="btnOB1d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                <th>Date <asp:ImageButton ID="btnOB3a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="3,a" /><asp:ImageButton ID="btnOB3d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="3,d" /></th>
                <th>Thumbnail <asp:ImageButton ID="btnOB4a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="4,a" /><asp:ImageButton ID="btnOB4d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="4,d" /></th>
                <th>Main image <asp:ImageButton ID="btnOB5a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="5,a" /><asp:ImageButton ID="btnOB5d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="5,d" /></th>
                <th>Active <asp:ImageButton ID="btnOB6a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="6,a" /><asp:ImageButton ID="btnOB6d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="6,d" /></th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="edit.aspx?id=<%# Eval("NewsID") %>"><%# Eval("NewsHeadline") %></a></td>
                        <td><%# Eval("NewsDate") %></td>
                        <td><%# Eval("ThumbImage") %></td>
                        <td><%# Eval("MainImage") %></td>
                        <td><%# Eval("Active") %></td>
                        <td><a href="Delete.aspx?id=<%# Eval("NewsID") %>&amp;idtext=<%# Server.UrlEncode(Eval("NewsHeadline", "{0}")) %>">delete</a></td>
                    </tr>
                </ItemTemplate>
            </asp:Repeater>
        </table>
        <asp:ImageButton ID="btnFirst" runat="server" AlternateText="first" />
        <asp:ImageButton ID="btnPrev" runat="server" AlternateText="previous" />
        <div id="divPageIndicator" runat="server"></div>
        <asp:ImageButton ID="btnNext" runat="server" AlternateText="next" />
        <asp:ImageButton ID="btnLast" runat="server" AlternateText="last" />
        <asp:Label ID="lblCurrentPage" runat="server" />
    </ContentTemplate>
</asp:UpdatePanel>
