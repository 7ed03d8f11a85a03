<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.CaseStudyArticleControl" %>
<asp:Label ID="lblCaseStudyText" runat="server" />
<p><asp:HyperLink ID="repHyp2" runat="server">Back to the case studies</asp:HyperLink></p>
