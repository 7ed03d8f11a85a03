<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.leftcol" %>
<div id="divctlContent" runat="server" class="leftmenu">
    <ul>
        <li><asp:HyperLink ID="lnkHome" runat="server" NavigateUrl="~/Default.aspx" Visible="false">Home</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkMainPages" runat="server" NavigateUrl="~/PageAdmin/mainPagelist.aspx" Visible="false">Main pages</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkSubPages" runat="server" NavigateUrl="~/PageAdmin/userPagelist.aspx">Sub pages</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkCatalogue" runat="server" NavigateUrl="~/CategoryAdmin/List.aspx" Visible="false">Catalogue</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkCaseStudies" runat="server" NavigateUrl="~/CaseStudyAdmin/list.aspx" Visible="false">Case studies</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkTestimonials" runat="server" NavigateUrl="~/TestimonialAdmin/list.aspx" Visible="false">Testimonials</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkNewsArticles" runat="server" NavigateUrl="~/NewsAdmin/list.aspx" Visible="false">News articles</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkNewsletter" runat="server" NavigateUrl="~/NewsletterAdmin/list.aspx" Visible="false">Newsletter</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkEnquiries" runat="server" NavigateUrl="~/EnquiryAdmin/list.aspx" Visible="false">Enquiries</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkMessageAdmin" runat="server" NavigateUrl="~/MessageAdmin/list.aspx" Visible="false">Messages</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkValueAdmin" runat="server" NavigateUrl="~/ValueAdmin/list.aspx" Visible="false">Values</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkUserAdmin" runat="server" NavigateUrl="~/UserAdmin/List.aspx" Visible="false">Users</asp:HyperLink></li>
        <li><asp:HyperLink ID="lnkLogout" runat="server" NavigateUrl="~/logout.aspx" Visible="false">Log out</asp:HyperLink></li>
    </ul>
</div>
