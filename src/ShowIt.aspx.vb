' Runs a page that shows one sheet, picked by the ID query-string value, and lets the signed-in
' user like, comment on and rate that sheet. Page_Load and the like button run the same lookup in
' usersheetliking. Once a row exists for this user and sheet, the button is disabled, and a like
' posted from a stale page is refused. Comments and ratings are written directly through OleDb,
' each keyed by the user's identity name and the sheet ID.
Imports System.Data.OleDb
Imports System.Web.UI.WebControls
Imports System.Configuration

Public Class ShowIt
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' Stores the identity name in session before the lookup, so it is set even when the
            ' query below throws.
            Session("username") = User.Identity.Name


            Dim checkSql As String = "select  liker from usersheetliking " & _
                                     " where liker=@f1 and  sheetid=@f2 "
            Using checkConn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
                checkConn.Open()
                Dim checkCmd As New OleDbCommand(checkSql, checkConn)
                ' OleDb binds parameters by position, not by name, so every command in this class
                ' must add its values in the order the placeholders appear in its SQL.
                checkCmd.Parameters.AddWithValue("@f1", User.Identity.Name)
                checkCmd.Parameters.AddWithValue("@f2", Request.QueryString("id").ToString)

                Dim checkreader As OleDbDataReader = checkCmd.ExecuteReader

                checkreader.Read()

                ' HasRows reports whether the query matched at all, whatever the Read above
                ' returned. A missing id makes ToString throw, and the catch then leaves the
                ' button enabled.
                If checkreader.HasRows Then

                    LinkButton1.Enabled = False

                End If
            End Using

        Catch ex As Exception

        End Try

    End Sub

    Protected Sub btn_AddComnt_Click(sender As Object, e As EventArgs) Handles btn_AddComnt.Click
        Dim ComntSql As String = "INSERT INTO Comments (Author,Title,CommentBody,Sheet_fkID) VALUES (@f1,@f2,@f3,@f4)"
        Using ComntConn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
            Dim ComntCmd As New OleDbCommand(ComntSql, ComntConn)
            ' The author comes from the identity, not from the form, so the comment goes to the
            ' signed-in user.
            ComntCmd.Parameters.AddWithValue("@f1", User.Identity.Name)
            ComntCmd.Parameters.AddWithValue("@f2", tb_TitleCom.Text)
            ComntCmd.Parameters.AddWithValue("@f3", tb_ComntBody.Text)
            ComntCmd.Parameters.AddWithValue("@f4", Request.QueryString("ID"))
            ComntConn.Open()
            ComntCmd.ExecuteNonQuery()
            ComntConn.Close()
            ComntCmd.Dispose()
            ComntConn.Dispose()
        End Using

        ' The redirect makes the browser issue a fresh GET of the same sheet, so the new comment
        ' loads and a refresh does not post it again.
        Response.Redirect("ShowIt.aspx?ID=" & Request.QueryString("ID"))

    End Sub

    Protected Sub LinkButton1_Click(sender As Object, e As EventArgs) Handles LinkButton1.Click

        Try

            Session("username") = User.Identity.Name


            Dim checkSql As String = "select  liker from usersheetliking " & _
                                     " where liker=@f1 and  sheetid=@f2 "
            Using checkConn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
                checkConn.Open()
                Dim checkCmd As New OleDbCommand(checkSql, checkConn)
                checkCmd.Parameters.AddWithValue("@f1", User.Identity.Name)
                checkCmd.Parameters.AddWithValue("@f2", Request.QueryString("id").ToString)

                Dim checkreader As OleDbDataReader = checkCmd.ExecuteReader

                checkreader.Read()

                ' Repeats the check at click time, so a postback from a page loaded before the
                ' like was recorded stops here without inserting.
                If checkreader.HasRows Then

                    Exit Sub
                End If


                ' Runs the like data source's insert command and then its update command. The
                ' button is then disabled so the page rendered for this postback matches the
                ' stored like.
                likedatasource.Insert()
                likedatasource.Update()

                LinkButton1.Enabled = False
            End Using

        Catch ex As Exception


        End Try

    End Sub

    Protected Sub btn_SaveRating_Click(sender As Object, e As EventArgs) Handles btn_SaveRating.Click
        Using RatingConn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
            ' Deleting this user's earlier rating for the sheet before the insert means repeated
            ' saves replace the rating instead of adding rows. The connection is closed and
            ' reopened between the two commands.
            Dim RatingDeleteSQL As String = "DELETE FROM UserSheetRating WHERE Rater=@f1 AND SheetID=@f2"
            Dim RatingDeleteCmd As New OleDbCommand(RatingDeleteSQL, RatingConn)
            RatingDeleteCmd.Parameters.AddWithValue("@f1", User.Identity.Name)
            RatingDeleteCmd.Parameters.AddWithValue("@f2", Request.Params("ID"))
            RatingConn.Open()
            RatingDeleteCmd.ExecuteNonQuery()
            RatingDeleteCmd.Dispose()
            RatingConn.Close()

            Dim RatingSQL As String = "INSERT INTO UserSheetRating (Rating,Rater,SheetID) VALUES (@f1,@f2,@f3)"
            Dim RatingCmd As New OleDbCommand(RatingSQL, RatingConn)
            RatingConn.Open()
            ' Values follow the column order Rating, Rater, SheetID.
            RatingCmd.Parameters.AddWithValue("@f1", Rating1.CurrentRating)
            RatingCmd.Parameters.AddWithValue("@f2", User.Identity.Name)
            RatingCmd.Parameters.AddWithValue("@f3", Request.Params("ID"))
            RatingCmd.ExecuteNonQuery()
            RatingCmd.Dispose()
            RatingConn.Dispose()
        End Using
    End Sub

    Protected Sub likedatasource_Selecting(sender As Object, e As SqlDataSourceSelectingEventArgs) Handles likedatasource.Selecting

    End Sub
End Class
