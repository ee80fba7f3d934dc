<%@ Page Language="VB" AutoEventWireup="false" Inherits="knowYourSpacialty.Index" %>
<!DOCTYPE html>
<html dir="rtl" lang="ar">
<head id="Head1" runat="server">
    <meta charset="utf-8" />
    <title>اعرف تخصصك</title>
</head>
<body>
    <form id="myForm" runat="server">
        <h1>اعرف تخصصك</h1>
        <p>زوار اليوم: <span id="VisitorCountToday"><%= Session("VisitorCountToday") %></span>
            - إجمالي الزوار: <span id="VisitorCount"><%= Session("VisitorCount") %></span></p>
        <asp:Label ID="Label2" runat="server" />
        <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="register.aspx">سجل الآن أو ادخل إلى حسابك</asp:HyperLink>
        <ajaxToolkit:ModalPopupExtender ID="MdlPop" runat="server" TargetControlID="Label2" PopupControlID="pnl" OkControlID="btnok" />
        <asp:Panel ID="pnl" runat="server" Visible="false">
            <asp:Label ID="lbl" runat="server" Text="مرحباً بك في موقع اعرف تخصصك، أجب عن أسئلة المقياس لتعرف التخصص الذي يناسبك" />
            <asp:Button ID="btnok" runat="server" Text="موافق" />
        </asp:Panel>
    </form>
</body>
</html>
