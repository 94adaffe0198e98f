Option Strict On
Option Explicit On


Partial Public Class Login

    '''<summary>
    '''LoginUser control.
    '''</summary>
    Protected WithEvents LoginUser As Global.System.Web.UI.WebControls.Login
End Class
