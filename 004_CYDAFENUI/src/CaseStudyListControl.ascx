<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.CaseStudyListControl" %>
<div id="divCaseStudyList" runat="server">
    <div class="pager">
        <asp:Label ID="lblCurrentPage" runat="server" />
        <asp:ImageButton ID="btnFirst" runat="server" ImageUrl="~/images/first.png" AlternateText="First" />
        <asp:ImageButton ID="btnPrev" runat="server" ImageUrl="~/images/prev.png" AlternateText="Previous" />
        <span id="divPageIndicator" runat="server"></span>
        <asp:ImageButton ID="btnNext" runat="server" ImageUrl="~/images/next.png" AlternateText="Next" />
        <asp:ImageButton ID="btnLast" runat="server" ImageUrl="~/images/last.png" AlternateText="Last" />
    </div>
    <asp:Repeater ID="rptCaseStudies" runat="server">
        <ItemTemplate>
            <div class="casestudy">
                <h3><asp:HyperLink runat="server" NavigateUrl='<%# "~/casestudy/case-" + CleanUrlRewriter(Eval("CaseStudyHeadline", "{0}")) + "-" + Request.QueryString["cst"] + "-" + Eval("CaseStudyID") %>' Text='<%# Eval("CaseStudyHeadline") %>' /></h3>
                <p><%# Eval("CaseStudyDate") %> <%# Eval("CaseStudySummary") %></p>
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
