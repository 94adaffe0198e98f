' Shows and edits the signed-in user's UserProfile row, matched on DinerId against
' User.Identity.Name. On the first request Page_Load fills the form from that row; on submit
' btn_Submit_Click saves an optional new picture and writes every field back with one UPDATE. A
' picture is saved only if getimagesuffix can decode it, which in turn uses getsuffix on the
' client's file name. The picture path is carried in txtimg, so a submit without a new upload
' writes back the path loaded earlier.
Imports System.Data.OleDb
Imports System.Configuration
Public Class EditProfile
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim sqlStr As String = "SELECT * FROM UserProfile WHERE DinerId=@f8"

            Using Conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
                Conn.Open()

                Dim Comm As New OleDbCommand(sqlStr, Conn)

                ' OleDb binds parameters by position, so only the order matters here, not the name
                ' @f8.
                Comm.Parameters.AddWithValue("@f8", User.Identity.Name)

                Dim reader As OleDbDataReader
                reader = Comm.ExecuteReader

                ' With no row for this user yet, the fields stay empty.
                If reader.Read() Then
                    If Not IsDBNull(reader("FirstName")) Then tb_FirstName.Text = reader("FirstName")
                    If Not IsDBNull(reader("LastName")) Then tb_LastName.Text = reader("LastName")
                    If Not IsDBNull(reader("Gender")) Then tb_Gender.Text = reader("Gender")
                    If Not IsDBNull(reader("age")) Then tb_Age.Text = reader("age")
                    If Not IsDBNull(reader("Grades")) Then tb_TeachingGrade.Text = reader("Grades")
                    If Not IsDBNull(reader("TeachingSubject")) Then tb_TeachingSubject.Text = reader("TeachingSubject")

                    If Not IsDBNull(reader("DateOfBirth")) Then
                        Dim userDate As Date = reader("DateOfBirth")

                        ' The year, month and day lists need items with these numbers as values
                        ' for the selection to apply.
                        ddl_Year.SelectedValue = userDate.Year
                        ddl_Month.SelectedValue = userDate.Month
                        ddl_Day.SelectedValue = userDate.Day
                    End If


                    If Not IsDBNull(reader("portrait")) Then
                        txtimg.Text = reader("portrait")
                        imgpicture.ImageUrl = reader("portrait")
                    End If
                End If
            End Using

        End If
    End Sub

    Protected Sub btn_Submit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Submit.Click
        ' A fresh GUID names each saved upload so files never overwrite one another.
        Dim guidresult As String = System.Guid.NewGuid().ToString()
        If fup_Picture.HasFile Then
            Dim imageSuffix As String = getimagesuffix(fup_Picture)
            If imageSuffix IsNot Nothing Then
                Dim filename As String = guidresult & imageSuffix
                fup_Picture.SaveAs(Server.MapPath("~/Images") & "/" & filename)
                ' The app-relative path, not the physical one, is what goes into the Portrait
                ' column and the image control.
                txtimg.Text = "~/Images/" & filename
                imgpicture.ImageUrl = txtimg.Text
            End If
        End If

        ' A day past the end of the month, e.g. day 31 with month 2, becomes the month's last day.
        Dim userDate As Date = New Date(CInt(ddl_Year.SelectedValue), CInt(ddl_Month.SelectedValue), Math.Min(CInt(ddl_Day.SelectedValue), Date.DaysInMonth(CInt(ddl_Year.SelectedValue), CInt(ddl_Month.SelectedValue))))

        Dim sqlStr As String = "UPDATE UserProfile SET FirstName=@f1, LastName=@f2, Portrait=@f3,  DateOfBirth=@f4,Grades=@f5, TeachingSubject=@f6, Gender=@f7 ,age=@f8 WHERE DinerId=@f9"
        Using Conn As New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)


            Conn.Open()
            Dim Comm As New OleDbCommand(sqlStr, Conn)

            ' These must stay in the same order as the placeholders in the UPDATE, because OleDb
            ' ignores the names.
            Comm.Parameters.AddWithValue("@f1", tb_FirstName.Text)
            Comm.Parameters.AddWithValue("@f2", tb_LastName.Text)
            Comm.Parameters.AddWithValue("@f3", txtimg.Text)
            ' The date is sent as text, e.g. 5 March 2001 becomes "03/05/2001".
            Comm.Parameters.AddWithValue("@f4", userDate.Date.ToString("MM/dd/yyyy"))
            Comm.Parameters.AddWithValue("@f5", tb_TeachingGrade.Text)
            Comm.Parameters.AddWithValue("@f6", tb_TeachingSubject.Text)
            Comm.Parameters.AddWithValue("@f7", tb_Gender.Text)
            Comm.Parameters.AddWithValue("@f8", tb_Age.Text)
            ' If no row has this DinerId, the UPDATE changes nothing and no error is raised.
            Comm.Parameters.AddWithValue("@f9", User.Identity.Name)

            Comm.ExecuteNonQuery()
            Conn.Close()

            Comm.Dispose()
            Conn.Dispose()
        End Using
    End Sub
    ''' <summary>
    ''' Returns the text after the last dot, with a dot in front, e.g. "a.b.JPG" gives ".JPG"; a
    ''' name without a dot, like "photo", gives ".photo".
    ''' </summary>
    Function getsuffix(ByRef fn As String)
        Dim result() As String = fn.Split(".")


        Dim suffix As String = result(result.Length - 1)
        Return "." & suffix

    End Function

    ''' <summary>
    ''' Returns the extension to save the upload under, based on the decoded format rather than the
    ''' name. A JPEG named x.Jpeg keeps ".Jpeg", while JPEG data named x.png gets the decoder's
    ''' first listed extension in lowercase. It returns Nothing when the data fails to decode or no
    ''' decoder matches.
    ''' </summary>
    Private Function getimagesuffix(ByVal upload As System.Web.UI.WebControls.FileUpload) As String
        Dim stream As System.IO.Stream = upload.PostedFile.InputStream
        Try
            stream.Position = 0
            Using img As System.Drawing.Image = System.Drawing.Image.FromStream(stream)
                For Each codec As System.Drawing.Imaging.ImageCodecInfo In System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
                    If codec.FormatID = img.RawFormat.Guid AndAlso Not String.IsNullOrEmpty(codec.FilenameExtension) Then
                        Dim clientSuffix As String = getsuffix(upload.FileName)
                        Dim extensions() As String = codec.FilenameExtension.Split(";"c)
                        For Each ext As String In extensions
                            If ext.TrimStart("*"c).Equals(clientSuffix, StringComparison.OrdinalIgnoreCase) Then
                                Return clientSuffix
                            End If
                        Next
                        ' TrimStart turns an entry like "*.EXT" into ".EXT".
                        Return extensions(0).TrimStart("*"c).ToLowerInvariant()
                    End If
                Next
            End Using
        Catch ex As ArgumentException
        Finally
            ' Rewinds whether or not decoding succeeded, leaving the stream at its start.
            stream.Position = 0
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Has no body; the chosen day is read only when the form is submitted.
    ''' </summary>
    Protected Sub ddl_Day_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_Day.SelectedIndexChanged

    End Sub
End Class
