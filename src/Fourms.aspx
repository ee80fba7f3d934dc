<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/Site.Master" ValidateRequest="false" Inherits="knowYourSpacialty.Fourms" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>المنتدى</h2>
    <div id="Fourms"><%= Session("Fourms") %></div>
    <p><asp:Label ID="LBlStudentName" runat="server" /> - <asp:Label ID="LblCommentWriteDate" runat="server" /></p>
    <asp:TextBox ID="TxtComment" runat="server" TextMode="MultiLine" Rows="4" Columns="60" />
    <asp:Button ID="BtnSave" runat="server" Text="حفظ التعليق" CausesValidation="false" />
</asp:Content>
