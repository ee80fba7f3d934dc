<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="knowYourSpacialty.SurveyItems" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <p><asp:Label ID="LblItemText" runat="server" /></p>
    <asp:Button ID="BtnStart" runat="server" Text="تنطبق علي تماماً" CausesValidation="false" />
    <asp:Button ID="BtnStart0" runat="server" Text="تنطبق علي أحياناً" CausesValidation="false" />
    <asp:Button ID="BtnStart1" runat="server" Text="لا تنطبق علي" CausesValidation="false" />
</asp:Content>
