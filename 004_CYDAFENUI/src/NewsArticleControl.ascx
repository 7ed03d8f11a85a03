<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.NewsArticleControl" %>
<asp:Image ID="imgArticle" runat="server" Visible="false" />
<asp:Label ID="lblNewsText" runat="server" />
<p><asp:HyperLink ID="HyperLink1" runat="server">Back to the news</asp:HyperLink></p>
