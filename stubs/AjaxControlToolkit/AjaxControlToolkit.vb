' Stand-in for AjaxControlToolkit, which no package source serves here. Rating renders one radio
' choice per star and reads the posted choice back into CurrentRating; ToolkitScriptManager is a
' plain ScriptManager.
Imports System.Collections.Specialized
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class ToolkitScriptManager
    Inherits ScriptManager
End Class

Public Class Rating
    Inherits WebControl
    Implements IPostBackDataHandler

    Public Property CurrentRating As Integer
        Get
            Return If(ViewState("CurrentRating"), 0)
        End Get
        Set(value As Integer)
            ViewState("CurrentRating") = value
        End Set
    End Property

    Public Property MaxRating As Integer
        Get
            Return If(ViewState("MaxRating"), 5)
        End Get
        Set(value As Integer)
            ViewState("MaxRating") = value
        End Set
    End Property

    Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
        For star As Integer = 1 To MaxRating
            writer.Write("<label><input type=""radio"" name=""{0}"" value=""{1}""{2} />{1}</label>",
                         UniqueID, star, If(star = CurrentRating, " checked=""checked""", ""))
        Next
    End Sub

    Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
        Dim posted As Integer
        If Integer.TryParse(postCollection(postDataKey), posted) AndAlso posted >= 1 AndAlso posted <= MaxRating Then
            CurrentRating = posted
        End If
        Return False
    End Function

    Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
    End Sub
End Class
