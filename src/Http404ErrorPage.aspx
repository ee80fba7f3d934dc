<%@ Page Language="VB" AutoEventWireup="false" Inherits="knowYourSpacialty.Http404ErrorPage" %>
<!DOCTYPE html>
<html dir="rtl" lang="ar">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>الصفحة غير موجودة</title>
</head>
<body>
    <form id="form1" runat="server">
        <h1>الصفحة المطلوبة غير موجودة</h1>
        <p><a href="Default.aspx">العودة إلى الصفحة الرئيسية</a></p>
    </form>
</body>
</html>
