<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.SidebarNewsControl" %>
<div id="divNews" runat="server" class="sidebox news">
    <h3>Latest news</h3>
    <asp:HyperLink ID="imgNewsImage" runat="server" EnableViewState="false" />
    <asp:HyperLink ID="lnkNewsTitle" runat="server" />
    <p><asp:Label ID="lblNewsSummary" runat="server" /></p>
    <asp:HyperLink ID="lnkViewArticle" runat="server">Read article</asp:HyperLink> |
    <asp:HyperLink ID="lnkViewAllArticles" runat="server">View all news</asp:HyperLink>
</div>
