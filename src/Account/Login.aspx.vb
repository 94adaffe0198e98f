''' <summary>
''' Signs in against the users in Web.config's forms credentials, the stand-in for the sign-in service.
''' </summary>
Public Class Login
    Inherits System.Web.UI.Page

    Protected Sub LoginUser_Authenticate(sender As Object, e As System.Web.UI.WebControls.AuthenticateEventArgs) Handles LoginUser.Authenticate
        e.Authenticated = FormsAuthentication.Authenticate(LoginUser.UserName, LoginUser.Password)
    End Sub
End Class
