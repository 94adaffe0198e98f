Imports Microsoft.SqlServer.Server
Imports System.Data.OleDb
Imports System.Configuration

Public Class SheetUploading
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If fup_SFile.HasFile Then
            fup_SFile.SaveAs(Server.MapPath("Sheets") & "/" & fup_SFile.FileName)
        End If
     
    End Sub
   
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim sqltxt = "INSERT INTO ActivitySheet (ShtFile,ShtName,ShtDescription,ShtSubject,ShtGrade,ShtCreator,ShtRegDate)" & _
        " VALUES (@f1,@f2,@f3,@f4,@f5,@f6,@f7)"
        Dim SheetConnection = New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
        Dim com = New OleDbCommand(sqltxt, SheetConnection)
        com.Parameters.AddWithValue("@f1", "Sheets/" & fup_SFile.FileName)
        com.Parameters.AddWithValue("@f2", tb_SName.Text)
        com.Parameters.AddWithValue("@f3", tb_SDesc.Text)
        com.Parameters.AddWithValue("@f4", dd_ShtSubjects.SelectedValue)
        com.Parameters.AddWithValue("@f5", dd_Shtgrade.SelectedValue)
        com.Parameters.AddWithValue("@f6", User.Identity.Name)
        com.Parameters.AddWithValue("@f2", Date.Now.Date)
        SheetConnection.Open()
        com.ExecuteNonQuery()
        SheetConnection.Close()
        com.Dispose()
        SheetConnection.Dispose()
        Response.Redirect("List.aspx")
    End Sub

    Protected Sub dd_ShtSubjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dd_ShtSubjects.SelectedIndexChanged

    End Sub
End Class
