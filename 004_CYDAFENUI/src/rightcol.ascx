<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.rightcol" %>
<%@ Register Src="~/sidebar_Testimonial.ascx" TagPrefix="uc" TagName="Testimonial" %>
<%@ Register Src="~/sidebar_CaseStudy.ascx" TagPrefix="uc" TagName="SidebarCaseStudy" %>
<%@ Register Src="~/sidebar_Newscontrol.ascx" TagPrefix="uc" TagName="SidebarNewsControl" %>
<%@ Register Src="~/NewsletterSignup.ascx" TagPrefix="uc" TagName="NewsletterSignup" %>
<uc:Testimonial ID="ucTestimonial" runat="server" />
<uc:SidebarCaseStudy ID="ucCaseStudy" runat="server" />
<uc:SidebarNewsControl ID="ucLatestNews" runat="server" />
<uc:NewsletterSignup ID="ucNewsletter" runat="server" />
