<%@ Page Language="C#" AutoEventWireup="false" Inherits="CYDAFEN.UI._Default" %>
<!DOCTYPE html>
<html>
<head>
    <title>CYDAFEN</title>
</head>
<body>
    <form id="form1" runat="server">
        <h1>CYDAFEN</h1>
        <p>IT solutions for small and medium businesses.</p>
        <ul>
            <li><a href="solutions/CYDAFEN-Small Business-2">Small business</a></li>
            <li><a href="solutions/CYDAFEN-Medium Business-3">Medium business</a></li>
            <li><a href="solutions/Drarania-1">Drarania</a></li>
            <li><a href="about.aspx">About us</a></li>
            <li><a href="partners.aspx">Partners</a></li>
            <li><a href="news/lastestnews.html?n=0&amp;ns=0">News</a></li>
            <li><a href="CaseStudies.html?cst=2">Case studies</a></li>
            <li><a href="contactusAddressList.aspx">Contact us</a></li>
            <li><a href="PrintAll.aspx">Print</a></li>
        </ul>
    </form>
</body>
</html>
