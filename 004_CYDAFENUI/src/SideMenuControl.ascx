<%@ Control Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI.SideMenuControl" %>
<div id="divctlContent" runat="server">
    <div id="divSectionBodyLeft" runat="server">
        <div id="divMenu" runat="server">
            <a href="solutions/CYDAFEN-Small Business-2">Small business</a>
            <a href="solutions/CYDAFEN-Medium Business-3">Medium business</a>
            <a href="solutions/Drarania-1">Drarania</a>
        </div>
    </div>
</div>
