<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.Admin.MessageList" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <asp:UpdatePanel ID="pnlContainer" runat="server">
        <ContentTemplate>
            <div class="search">
                <asp:Label ID="Label1" runat="server" Text="Name" /> <asp:TextBox ID="txtSearchMessageName" runat="server" />
                <asp:Label ID="Label12" runat="server" Text="Text" /> <asp:TextBox ID="txtSearchMessageText" runat="server" />
                <asp:Button ID="btnSearch" runat="server" Text="Search" />
                <asp:Button ID="btnSearchClear" runat="server" Text="Clear" />
            </div>
            <table>
                <tr>
                    <th>Name <asp:ImageButton ID="btnOB1a" runat="server" AlternateText="up" OnCommand="btnOrderBy_Click" CommandArgument="1,a" /><asp:ImageButton ID="btnOB1d" runat="server" AlternateText="down" OnCommand="btnOrderBy_Click" CommandArgument="1,d" /></th>
                    <th>Text</th>
                </tr>
                <asp:Repeater ID="repRepeater" runat="server">
                    <ItemTemplate>
                        <tr>
                            <td><a href="edit.aspx?id=<%# Eval("MessageID") %>"><%# Eval("MessageDesc") %></a></td>
                            <td><%# Eval("MessageText") %></td>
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
</asp:Content>
