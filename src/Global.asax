<%@ Application Language="VB" Inherits="knowYourSpacialty.Global_asax" %>
