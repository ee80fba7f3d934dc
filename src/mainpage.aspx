<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/Site.Master" Inherits="knowYourSpacialty.WebForm1" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <p>أجب عن أسئلة مقياس الذكاءات المتعددة لتعرف التخصص الذي يناسبك.</p>
    <asp:Button ID="BtnStart" runat="server" Text="ابدأ المقياس" CausesValidation="false" />
</asp:Content>
