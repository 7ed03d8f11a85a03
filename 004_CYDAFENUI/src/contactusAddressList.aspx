<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/main.master" Inherits="CYDAFEN.UI.contactusAddressList" %>
<%@ Register Src="~/Breadcrumb.ascx" TagPrefix="uc" TagName="Breadcrumb" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <h1><asp:Label ID="lblCatPageTitle" runat="server" /></h1>
    <uc:Breadcrumb ID="breadcrumb" runat="server" />
    <div id="divContent" runat="server"></div>
    <div id="divThankyou" runat="server" visible="false"></div>
    <asp:ValidationSummary ID="valEditEnquiry" runat="server" />
    <div id="enquiryform" runat="server">
        Name <asp:TextBox ID="txtName" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtName" ErrorMessage="Please enter your name" Text="*" /><br />
        Company <asp:TextBox ID="txtCompany" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtCompany" ErrorMessage="Please enter your company" Text="*" /><br />
        E-mail <asp:TextBox ID="txtEmail" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtEmail" ErrorMessage="Please enter your e-mail address" Text="*" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" ErrorMessage="Please enter a valid e-mail address" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
        Telephone <asp:TextBox ID="txtPhone" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtPhone" ErrorMessage="Please enter your telephone number" Text="*" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtPhone" ErrorMessage="Please enter a valid telephone number" Text="*" ValidationExpression="[0-9 ()+-]+" /><br />
        Fax <asp:TextBox ID="txtFax" runat="server" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator3" runat="server" ControlToValidate="txtFax" ErrorMessage="Please enter a valid fax number" Text="*" ValidationExpression="[0-9 ()+-]+" /><br />
        Enquiry about <asp:Label ID="lblTypeOfEnquiry" runat="server" Visible="false" />
        <asp:DropDownList ID="lstType" runat="server" /><br />
        Message <asp:TextBox ID="txtMessage" runat="server" TextMode="MultiLine" Rows="6" Columns="50" /><br />
        <asp:LinkButton ID="btnSubmit" runat="server">Send</asp:LinkButton>
    </div>
</asp:Content>
