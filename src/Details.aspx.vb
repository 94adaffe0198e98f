' Backs a sheet details page whose sheet id comes from the ID query value. Every handler opens its
' own OleDb connection from the SheetsConnectionString setting and keys its rows by that id and
' the signed-in user name. Loading the page and clicking LinkButton1 run the same lookup in
' usersheetliking, so the like button is disabled once the user has liked the sheet. The other
' handlers add comments, link chosen or newly created tags to the sheet, and replace the user's
' rating. OleDb binds parameters by the order they are added, not by name, so @f1, @f2 and the
' rest must be added in the order their placeholders appear in the SQL.
Imports System.Data.OleDb
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.DataVisualization.Charting
Imports System.Web.SessionState
Imports System.Configuration
Public Class Details
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Session("username") = User.Identity.Name

            Dim commstr As String = "select  liker from usersheetliking  where liker=@f1 and  sheetid=@f2 "
            Using conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)

                conn.Open()
                Dim comm As New OleDbCommand(commstr, conn)
                comm.Parameters.AddWithValue("@f1", User.Identity.Name)
                ' Any exception here is caught below and leaves LinkButton1 enabled. That includes
                ' a missing id query value, where ToString has nothing to act on.
                comm.Parameters.AddWithValue("@f2", Request.QueryString("id").ToString)
                Dim reader As OleDbDataReader = comm.ExecuteReader
                reader.Read()


                ' HasRows is true when the user already has a like row for this sheet, and the
                ' Read call before it does not change that result.
                If reader.HasRows Then
                    LinkButton1.Enabled = False
                End If
            End Using
        Catch ex As Exception

        End Try

    End Sub

    Protected Sub btn_AddComm_Click(sender As Object, e As EventArgs) Handles btn_AddComm.Click
        Dim cmdstring As String = "INSERT INTO Comments (Author,Title,CommentBody,Sheet_fkID,RegDate) VALUES (@f1,@f2,@f3,@f4,@f5)"

        Using conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
            Dim com As New OleDbCommand(cmdstring, conn)

            com.Parameters.AddWithValue("@f1", User.Identity.Name)
            com.Parameters.AddWithValue("@f2", tb_CommTitle.Text)
            com.Parameters.AddWithValue("@f3", tb_commBody.Text)
            com.Parameters.AddWithValue("@f4", Request.QueryString("ID"))
            ' DateTime.Now.Date keeps only the day, so a comment posted at 14:35 is stored with a
            ' midnight time on that date.
            com.Parameters.AddWithValue("@f5", DateTime.Now.Date)

            conn.Open()
            com.ExecuteNonQuery()
            conn.Close()

            com.Dispose()
            conn.Dispose()
        End Using

        ' Redirecting back with the same ID reloads the page by GET. This shows the new comment
        ' and keeps a browser refresh from posting it again.
        Response.Redirect("Details.aspx?ID=" & Request.QueryString("ID"))
    End Sub

    Protected Sub btn_AddTagToDb_Click(sender As Object, e As EventArgs) Handles btn_AddTagToDb.Click
        Dim cmdstring As String = "INSERT INTO SheetsTags (Sheets_fkID,Tags_fkID) VALUES (@f1,@f2)"
        Using conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
            conn.Open()
            ' Each selected checkbox item adds one SheetsTags row on the shared open connection.
            ' With none selected nothing is written, and with three selected three rows are
            ' inserted.
            For Each li As ListItem In cb_Tags.Items
                If li.Selected Then
                    Dim com As New OleDbCommand(cmdstring, conn)
                    com.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
                    com.Parameters.AddWithValue("@f2", li.Value)
                    com.ExecuteNonQuery()
                End If
            Next
        End Using
    End Sub
    Protected Sub btn_AddNewTag_Click(sender As Object, e As EventArgs) Handles btn_AddNewTag.Click

        Dim cmdstring As String
        Dim addTagString As String = "INSERT INTO Tags (Tags) VALUES (@f1)"
        Using conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
            conn.Open()

            Dim comAddTag As New OleDbCommand(addTagString, conn)
            comAddTag.Parameters.AddWithValue("@f1", tb_AddNewTag.Text)
            comAddTag.ExecuteNonQuery()

            ' @@IDENTITY is the ID this connection's insert just made, so that the new tag, and not
            ' one another user added meanwhile, is linked to this sheet.
            Dim commIDLast As New OleDbCommand("SELECT @@IDENTITY", conn)
            Dim reader As OleDbDataReader = commIDLast.ExecuteReader
            reader.Read()
            ' reader(0) is passed on as an Object, so whatever type the database returns for the
            ' identity becomes the Tags_fkID parameter value.
            Dim tagid As Object = reader(0)

            cmdstring = "INSERT INTO SheetsTags (Sheets_fkID,Tags_fkID) VALUES (@f1,@f2)"
            Dim com As New OleDbCommand(cmdstring, conn)
            com.Parameters.AddWithValue("@f1", Request.QueryString("ID"))
            com.Parameters.AddWithValue("@f2", tagid)

            com.ExecuteNonQuery()
        End Using

    End Sub

    Protected Sub likedatasource_Selecting(sender As Object, e As SqlDataSourceSelectingEventArgs) Handles likedatasource.Selecting

    End Sub

    Protected Sub LinkButton1_Click(sender As Object, e As EventArgs) Handles LinkButton1.Click
        Try

            Session("username") = User.Identity.Name

            Dim commstr As String = "select  liker from usersheetliking  where liker=@f1 and  sheetid=@f2 "
            Using conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)

                conn.Open()
                Dim comm As New OleDbCommand(commstr, conn)
                comm.Parameters.AddWithValue("@f1", User.Identity.Name)
                comm.Parameters.AddWithValue("@f2", Request.QueryString("id").ToString)
                Dim reader As OleDbDataReader = comm.ExecuteReader
                reader.Read()


                ' With a like row already present nothing is written. Otherwise the insert and
                ' update commands configured on likedatasource run, and the button is disabled so
                ' it cannot be clicked again on this render.
                If reader.HasRows Then

                Else
                    likedatasource.Insert()
                    likedatasource.Update()
                    LinkButton1.Enabled = False
                End If
            End Using


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The rating is replaced rather than added. The delete runs first on the same connection, so
    ''' after a save the user has one row for this sheet, holding Rating1.CurrentRating.
    ''' </summary>
    Protected Sub btn_SaveRating_Click(sender As Object, e As EventArgs) Handles btn_SaveRating.Click
        Using conn As New OleDb.OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)

            'make sure that user has not rated this sheet before (delete earlier record)

            Dim cmdstring_deleteRatingByCurrentUserAndCurrentSheet As String = "DELETE FROM UserSheetRating WHERE Rater=@f1 AND SheetID=@f2"
            Dim comm_delRate As New OleDb.OleDbCommand(cmdstring_deleteRatingByCurrentUserAndCurrentSheet, conn)
            comm_delRate.Parameters.AddWithValue("@f1", User.Identity.Name)
            ' Request.Params reads ID from the query string, form, cookies or server variables,
            ' whereas the other handlers read only QueryString.
            comm_delRate.Parameters.AddWithValue("@f2", Request.Params("ID"))

            conn.Open()
            comm_delRate.ExecuteNonQuery()
            'first prepare sql statement
            Dim cmdstring_insertRatingStatement As String = "INSERT INTO UserSheetRating (Rating,Rater,SheetID) VALUES (@f1,@f2,@f3)"

            'then create command object with parameters(rating,rater,sheetID)
            Dim comm As New OleDb.OleDbCommand(cmdstring_insertRatingStatement, conn)
            comm.Parameters.AddWithValue("@f1", Rating1.CurrentRating)
            comm.Parameters.AddWithValue("@f2", User.Identity.Name)
            comm.Parameters.AddWithValue("@f3", Request.Params("ID"))
            comm.ExecuteNonQuery()
            'finally close connection and dispose command object
            conn.Close()
            comm.Dispose()
            conn.Dispose()
        End Using

    End Sub
End Class
