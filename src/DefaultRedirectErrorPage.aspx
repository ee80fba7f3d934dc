<%@ Page Language="VB" AutoEventWireup="false" Inherits="knowYourSpacialty.DefaultRedirectErrorPage" %>
<!DOCTYPE html>
<html dir="rtl" lang="ar">
<head>
    <meta charset="utf-8" />
    <title>حدث خطأ</title>
</head>
<body>
    <form id="form1" runat="server">
        <h1>حدث خطأ غير متوقع</h1>
        <p><a href="Default.aspx">العودة إلى الصفحة الرئيسية</a></p>
    </form>
</body>
</html>
