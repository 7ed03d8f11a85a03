<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.CaseStudyEdit1Control" %>
<p>Step 1 | <asp:HyperLink ID="hypPage2" runat="server">Step 2</asp:HyperLink> | <asp:HyperLink ID="hypPage3" runat="server">Step 3</asp:HyperLink></p>
<div id="divctlContent" runat="server">
    <div id="divErrorPanel" runat="server" class="error"></div>
    <asp:ValidationSummary ID="valEditSave" runat="server" />
    <asp:CustomValidator ID="CustomValidator1" runat="server" Display="None" />
    <asp:HiddenField ID="txtID" runat="server" />
    <asp:Label ID="lblHeadline" runat="server" AssociatedControlID="txtCaseStudyHeadline" Text="Headline" />
    <asp:TextBox ID="txtCaseStudyHeadline" runat="server" />
    <asp:RequiredFieldValidator ID="rfvHeader" runat="server" ControlToValidate="txtCaseStudyHeadline" ErrorMessage="Please enter a headline" Text="*" />
    <br />
    <asp:Label ID="Label1" runat="server" AssociatedControlID="txtDate" Text="Date (dd/mm/yyyy)" />
    <asp:TextBox ID="txtDate" runat="server" />
    <asp:Image ID="btnDateFrom" runat="server" AlternateText="" />
    <asp:RegularExpressionValidator ID="RegularExpressionValidator3" runat="server" ControlToValidate="txtDate" ValidationExpression="\d{1,2}/\d{1,2}/\d{4}" ErrorMessage="Please enter the date as dd/mm/yyyy" Text="*" />
    <br />
    <asp:Label ID="lblType" runat="server" />
    <asp:Label ID="Label5" runat="server" Text="Summary" />
    <FCKeditorV2:FCKeditor ID="txtCaseStudySummary" runat="server" />
    <br />
    <asp:Label ID="Label4" runat="server" AssociatedControlID="chkActive" Text="Active" />
    <asp:CheckBox ID="chkActive" runat="server" Checked="true" />
    <br />
    <asp:HyperLink ID="btnBack" runat="server" NavigateUrl="~/CaseStudyAdmin/list.aspx">Back</asp:HyperLink>
    <asp:Button ID="btnDelete" runat="server" Text="Delete" CausesValidation="false" />
    <asp:Button ID="btnSaveNext" runat="server" Text="Save and next" />
    <asp:Button ID="btnExit" runat="server" Text="Save and exit" />
    <asp:HyperLink ID="btnCancel" runat="server" NavigateUrl="~/CaseStudyAdmin/list.aspx">Cancel</asp:HyperLink>
</div>
