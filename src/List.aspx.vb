' Provides a tag search box that redirects to SheetTags.aspx with the typed tag in the query
' string; the page's other handlers have no body.
Imports System.Web.UI

Public Class List
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub GridView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GridView2.SelectedIndexChanged

    End Sub

    Protected Sub btn_TagSearch_Click(sender As Object, e As EventArgs) Handles btn_TagSearch.Click
        ' UrlEncode keeps characters such as "&" from breaking the TagName value, e.g. "a&b"
        ' becomes "a%26b".
        Dim location As String = "SheetTags.aspx?TagName=" + Server.UrlEncode(tb_TagSearch.Text)
        Response.Redirect(location)
    End Sub

    Protected Sub GridView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles GridView1.SelectedIndexChanged

    End Sub
End Class
