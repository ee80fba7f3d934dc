<%@ Page Language="VB" AutoEventWireup="false" MasterPageFile="~/intro.master" Inherits="knowYourSpacialty.About" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>تسجيل طالب جديد</h2>
    <p>الاسم: <asp:TextBox ID="TxtName" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_Name" runat="server" ControlToValidate="TxtName" ErrorMessage="أدخل الاسم" ForeColor="Red" /></p>
    <p>المحافظة: <asp:DropDownList ID="CobMudCode" runat="server" AutoPostBack="true" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_Mud" runat="server" ControlToValidate="CobMudCode" InitialValue="0" ErrorMessage="أختر المحافظة" ForeColor="Red" /></p>
    <p>الإدارة: <asp:DropDownList ID="CobIdaraCode" runat="server" AutoPostBack="true" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidatorIdara" runat="server" ControlToValidate="CobIdaraCode" InitialValue="0" ErrorMessage="أختر الاداره" ForeColor="Red" /></p>
    <p>المدرسة: <asp:DropDownList ID="CobSchoolCode" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_School" runat="server" ControlToValidate="CobSchoolCode" InitialValue="0" ErrorMessage="أختر المدرسة" ForeColor="Red" /></p>
    <p>البريد الإلكتروني: <asp:TextBox ID="TxtEMail" runat="server" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator_Email" runat="server" ControlToValidate="TxtEMail" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" ErrorMessage="البريد الإلكتروني غير صحيح" ForeColor="Red" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_Email" runat="server" ControlToValidate="TxtEMail" ErrorMessage="أدخل البريد الإلكتروني" ForeColor="Red" /></p>
    <p>التخصص الذي تريد أن تلتحق به:
        <asp:RadioButtonList ID="RbtSpecialEdu" runat="server">
            <asp:ListItem Value="1" Text="أدبي" />
            <asp:ListItem Value="2" Text="علمي رياضة" />
            <asp:ListItem Value="4" Text="علمي علوم" />
        </asp:RadioButtonList>
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="RbtSpecialEdu" ErrorMessage="أختر التخصص" ForeColor="Red" /></p>
    <p>اسم المستخدم: <asp:TextBox ID="TxtUserName" runat="server" />
        <asp:Label ID="LblUser" runat="server" Visible="false" ForeColor="Red" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_UserName" runat="server" ControlToValidate="TxtUserName" ErrorMessage="أدخل اسم المستخدم" ForeColor="Red" /></p>
    <p>كلمة السر: <asp:TextBox ID="TxtPassword" runat="server" TextMode="Password" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_Password" runat="server" ControlToValidate="TxtPassword" ErrorMessage="أدخل كلمة السر" ForeColor="Red" /></p>
    <p>أعد كتابة كلمة السر: <asp:TextBox ID="TxtRe_EnterPassword" runat="server" TextMode="Password" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator_RePassword" runat="server" ControlToValidate="TxtRe_EnterPassword" ErrorMessage="أعد كتابة كلمة السر" ForeColor="Red" />
        <asp:CompareValidator ID="CompareValidator1" runat="server" ControlToValidate="TxtRe_EnterPassword" ControlToCompare="TxtPassword" ErrorMessage="كلمتا السر غير متطابقتين" ForeColor="Red" /></p>
    <asp:Button ID="Submit2" runat="server" Text="تسجيل" />
</asp:Content>
