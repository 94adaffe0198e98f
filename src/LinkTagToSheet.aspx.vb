''' <summary>
''' Page with an empty load handler, adding no server-side behavior.
''' </summary>
Public Class LinkTagToSheet
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
