<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.NewsListControl" %>
<div id="divNewsList" runat="server">
    <div class="pager">
        <asp:Label ID="lblCurrentPage" runat="server" />
        <asp:ImageButton ID="btnFirst" runat="server" ImageUrl="~/images/first.png" AlternateText="First" />
        <asp:ImageButton ID="btnPrev" runat="server" ImageUrl="~/images/prev.png" AlternateText="Previous" />
        <span id="divPageIndicator" runat="server"></span>
        <asp:ImageButton ID="btnNext" runat="server" ImageUrl="~/images/next.png" AlternateText="Next" />
        <asp:ImageButton ID="btnLast" runat="server" ImageUrl="~/images/last.png" AlternateText="Last" />
    </div>
    <asp:Repeater ID="rptNews" runat="server">
        <ItemTemplate>
            <div class="newsitem">
                <h3><asp:HyperLink runat="server" NavigateUrl='<%# "~/news/news-" + CleanUrlRewriter(Eval("NewsHeadline", "{0}")) + "-" + Request.QueryString["n"] + "-" + Request.QueryString["ns"] + "-" + Eval("NewsID") %>' Text='<%# Eval("NewsHeadline") %>' /></h3>
                <p><%# Eval("NewsDate") %> <%# Eval("NewsSummary") %></p>
            </div>
        </ItemTemplate>
    </asp:Repeater>
    <div class="pager">
        <asp:Label ID="lblCurrentPageBottom" runat="server" />
        <asp:ImageButton ID="btnFirstBottom" runat="server" ImageUrl="~/images/first.png" AlternateText="First" />
        <asp:ImageButton ID="btnPrevBottom" runat="server" ImageUrl="~/images/prev.png" AlternateText="Previous" />
        <span id="divPageIndicatorBottom" runat="server"></span>
        <asp:ImageButton ID="btnNextBottom" runat="server" ImageUrl="~/images/next.png" AlternateText="Next" />
        <asp:ImageButton ID="btnLastBottom" runat="server" ImageUrl="~/images/last.png" AlternateText="Last" />
    </div>
</div>
