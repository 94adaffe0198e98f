' Master page whose only active logic sends the search box's text to Google.
Imports System.Web.UI.WebControls

Public Class Site
    Inherits System.Web.UI.MasterPage

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub NavigationMenu_MenuItemClick(ByVal sender As Object, ByVal e As MenuEventArgs) Handles NavigationMenu.MenuItemClick

    End Sub

    ''' <summary>
    ''' Server.UrlEncode turns spaces into plus signs, so "vb arrays" becomes q=vb+arrays.
    ''' </summary>
    Protected Sub bt_google_Click(sender As Object, e As EventArgs) Handles bt_google.Click
        Dim google As String
        google = "http://www.google.com/search?q=" & Server.UrlEncode(tb_google.Text)
        Response.Redirect(google)
    End Sub
End Class
