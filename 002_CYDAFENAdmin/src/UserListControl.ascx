<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.UserListControl" %>
<asp:UpdatePanel ID="pnlContainer" runat="server">
    <ContentTemplate>
        <div class="search">
            <asp:Label ID="Label1" runat="server" Text="Login name" /> <asp:TextBox ID="txtSearchLogin" runat="server" />
            <asp:Label ID="Label12" runat="server" Text="First name" /> <asp:TextBox ID="txtFirstName" runat="server" />
            <asp:Label ID="Label7" runat="server" Text="Surname" /> <asp:TextBox ID="txtSurname" runat="server" />
            <asp:Label ID="Label2" runat="server" Text="User type" /> <asp:DropDownList ID="ddlUsertype" runat="server" /><br />
            <asp:Label ID="Label3" runat="server" Text="Created" />
            <asp:Label ID="Label11" runat="server" Text="from" /> <asp:TextBox ID="txtSearchDateFromDA" runat="server" />
            <asp:Label ID="Label10" runat="server" Text="to" /> <asp:TextBox ID="txtSearchDateToDA" runat="server" />
            <asp:Label ID="Label4" runat="server" Text="Last login" />
            <asp:Label ID="Label15" runat="server" Text="from" /> <asp:TextBox ID="txtSearchDateFromLL" runat="server" />
            <asp:Label ID="Label16" runat="server" Text="to" /> <asp:TextBox ID="txtSearchDateToLL" runat="server" /><br />
            <asp:Label ID="Label9" runat="server" Text="Active" />
            <asp:RadioButtonList ID="radActive" runat="server" RepeatDirection="Horizontal" RepeatLayout="Flow">
                <asp:ListItem Value="1" Text="Active" />
                <asp:ListItem Value="2" Text="Inactive" />
                <asp:ListItem Value="3" Text="All" Selected="True" />
            </asp:RadioButtonList>
            <asp:Button ID="btnSearch" runat="server" Text="Search" />
            <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
        </div>
        <asp:HyperLink ID="repHypEdit" runat="server" NavigateUrl="~/UserAdmin/edit.aspx?id=0&amp;n=1">Add a user</asp:HyperLink>
        <table>
            <tr>
                <th>Login name <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="1,a" /><asp:ImageButton ID="btnOB1d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                <th>First name <asp:ImageButton ID="btnOB2a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="2,a" /><asp:ImageButton ID="btnOB2d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="2,d" /></th>
                <th>Surname <asp:ImageButton ID="btnOB3a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="3,a" /><asp:ImageButton ID="btnOB3d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="3,d" /></th>
                <th>Created <asp:ImageButton ID="btnOB4a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="4,a" /><asp:ImageButton ID="btnOB4d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="4,d" /></th>
                <th>Last login <asp:ImageButton ID="btnOB5a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="5,a" /><asp:ImageButton ID="btnOB5d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="5,d" /></th>
                <th>User type <asp:ImageButton ID="btnOB6a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="6,a" /><asp:ImageButton ID="btnOB6d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="6,d" /></th>
                <th>Active <asp:ImageButton ID="ImageButton1" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="7,a" /><asp:ImageButton ID="ImageButton2" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="7,d" /></th>
                <th></th>
            </tr>
            <asp:Repeater ID="repRepeater" runat="server">
                <ItemTemplate>
                    <tr>
                        <td><a href="edit.aspx?id=<%# Eval("LoginID") %>"><%# Eval("LoginName") %></a></td>
                        <td><%# Eval("Firstname") %></td>
                        <td><%# Eval("Surname") %></td>
                        <td><%# Eval("CreatedDate") %></td>
                        <td><%# Eval("LastLogin") %></td>
                        <td><%# Eval("TextDisplay") %></td>
                        <td><%# Eval("Active") %></td>
                        <td><a href="Delete.aspx?id=<%# Eval("LoginID") %>&amp;idtext=<%# Server.UrlEncode(Eval("LoginName", "{0}")) %>">delete</a></td>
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
