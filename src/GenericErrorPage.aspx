<%@ Page Language="VB" AutoEventWireup="false" Inherits="knowYourSpacialty.GenericErrorPage" %>
<!DOCTYPE html>
<html dir="rtl" lang="ar">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>حدث خطأ</title>
</head>
<body>
    <form id="form1" runat="server">
        <h1>حدث خطأ أثناء عرض الصفحة</h1>
        <asp:Panel ID="InnerErrorPanel" runat="server">
            <asp:Label ID="exMessage" runat="server" />
            <asp:Label ID="exTrace" runat="server" />
            <asp:Label ID="innerMessage" runat="server" />
            <asp:Label ID="innerTrace" runat="server" />
        </asp:Panel>
        <p><a href="Default.aspx">العودة إلى الصفحة الرئيسية</a></p>
    </form>
</body>
</html>
