Option Strict On
Option Explicit On


Partial Public Class WebForm1

    '''<summary>
    '''BtnStart control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnStart As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''BtnStart_DropShadowExtender control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnStart_DropShadowExtender As Global.AjaxControlToolkit.DropShadowExtender
End Class
