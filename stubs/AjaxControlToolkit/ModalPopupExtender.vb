' Stand-in for AjaxControlToolkit's ModalPopupExtender (the toolkit is not served by any package
' registry here). It works on the server and writes no script: in a response to a request in which
' Show() was called (and Hide() not after), the control named by PopupControlID is shown at X, Y,
' on a white background with a thin border that covers the page beneath; otherwise that control is
' hidden. The properties are kept across postbacks in ViewState.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ModalPopupExtender
    Inherits Control

    Private Shown As Boolean

    Public Property TargetControlID As String
        Get
            Return CStr(ViewState("TargetControlID"))
        End Get
        Set(value As String)
            ViewState("TargetControlID") = value
        End Set
    End Property

    Public Property PopupControlID As String
        Get
            Return CStr(ViewState("PopupControlID"))
        End Get
        Set(value As String)
            ViewState("PopupControlID") = value
        End Set
    End Property

    Public Property OkControlID As String
        Get
            Return CStr(ViewState("OkControlID"))
        End Get
        Set(value As String)
            ViewState("OkControlID") = value
        End Set
    End Property

    Public Property CancelControlID As String
        Get
            Return CStr(ViewState("CancelControlID"))
        End Get
        Set(value As String)
            ViewState("CancelControlID") = value
        End Set
    End Property

    Public Property DropShadow As Boolean
        Get
            Return CBool(If(ViewState("DropShadow"), False))
        End Get
        Set(value As Boolean)
            ViewState("DropShadow") = value
        End Set
    End Property

    Public Property X As Integer
        Get
            Return CInt(If(ViewState("X"), -1))
        End Get
        Set(value As Integer)
            ViewState("X") = value
        End Set
    End Property

    Public Property Y As Integer
        Get
            Return CInt(If(ViewState("Y"), -1))
        End Get
        Set(value As Integer)
            ViewState("Y") = value
        End Set
    End Property

    Public Property Enabled As Boolean
        Get
            Return CBool(If(ViewState("Enabled"), True))
        End Get
        Set(value As Boolean)
            ViewState("Enabled") = value
        End Set
    End Property

    Public Sub Show()
        Shown = True
    End Sub

    Public Sub Hide()
        Shown = False
    End Sub

    Protected Overrides Sub OnPreRender(e As EventArgs)
        MyBase.OnPreRender(e)
        If Not Enabled OrElse String.IsNullOrEmpty(PopupControlID) Then Return
        Dim popup As Control = NamingContainer.FindControl(PopupControlID)
        If popup Is Nothing Then Return
        popup.Visible = Shown
        Dim box As WebControl = TryCast(popup, WebControl)
        If Shown AndAlso box IsNot Nothing AndAlso X >= 0 AndAlso Y >= 0 Then
            box.Style("position") = "absolute"
            box.Style("left") = X & "px"
            box.Style("top") = Y & "px"
            box.Style("background-color") = "white"
            box.Style("border") = "1px solid black"
        End If
    End Sub
End Class

' Stand-ins for two more toolkit extenders that the designer files name; no code calls them.
Public Class DropShadowExtender
    Inherits Control
End Class

Public Class TextBoxWatermarkExtender
    Inherits Control
End Class
