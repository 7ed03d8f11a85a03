<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.SidebarCaseStudy" %>
<div id="sideBar" runat="server" class="sidebox casestudy">
    <h3>Case study</h3>
    <asp:HyperLink ID="lnkCaseStudy" runat="server" />
    <p><asp:Label ID="lblCaseStudyHeadLine" runat="server" /></p>
    <asp:HyperLink ID="lnkReadMore" runat="server">Read more</asp:HyperLink> |
    <asp:HyperLink ID="lnkViewAllArticles" runat="server" NavigateUrl="~/casestudy/CaseStudies" EnableViewState="false">View all case studies</asp:HyperLink>
</div>
