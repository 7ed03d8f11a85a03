<%@ Page Language="C#" AutoEventWireup="false" MasterPageFile="~/popup.master" Inherits="CYDAFEN.UI.PrintAll" %>
<asp:Content ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
    <div id="divContent" runat="server"></div>
    <asp:HyperLink ID="hplDrarania" runat="server" NavigateUrl="~/solutions/Drarania-1">Drarania</asp:HyperLink> |
    <asp:HyperLink ID="hplContact" runat="server" NavigateUrl="~/contactusAddressList.aspx">Contact us</asp:HyperLink>
</asp:Content>
