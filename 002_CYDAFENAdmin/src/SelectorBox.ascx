<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.Admin.SelectorBox" %>
<asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
        <asp:ListBox ID="lstChoices" runat="server" SelectionMode="Multiple" />
        <div id="divMiddlebox" runat="server">
            <asp:Button ID="btnAdd" runat="server" Text="Add" CausesValidation="false" />
            <asp:Button ID="btnDel" runat="server" Text="Remove" CausesValidation="false" />
        </div>
        <asp:ListBox ID="lstSelected" runat="server" SelectionMode="Multiple" />
    </ContentTemplate>
</asp:UpdatePanel>
