Imports Microsoft.SqlServer.Server
Imports System.Data.OleDb
Imports System.Configuration

Public Class SheetUploading
    Inherits System.Web.UI.Page

    ' The document and picture types a sheet may be; a file of another type is not saved.
    Private Shared ReadOnly sheetSuffixes() As String = {".pdf", ".doc", ".docx", ".odt", ".rtf", ".txt", ".xls", ".xlsx", ".ods", ".ppt", ".pptx", ".odp", ".jpg", ".jpeg", ".png", ".gif"}
    Private sheetFile As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the upload button's post saves the file, named by a new GUID, so uploads never
        ' overwrite each other and the client's file name is not used.
        Dim suffix As String = System.IO.Path.GetExtension(fup_SFile.FileName).ToLowerInvariant()
        If fup_SFile.HasFile AndAlso Request.Form(Button1.UniqueID) IsNot Nothing AndAlso Array.IndexOf(sheetSuffixes, suffix) >= 0 Then
            sheetFile = System.Guid.NewGuid().ToString() & suffix
            fup_SFile.SaveAs(Server.MapPath("Sheets") & "/" & sheetFile)
        End If
     
    End Sub
   
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim sqltxt = "INSERT INTO ActivitySheet (ShtFile,ShtName,ShtDescription,ShtSubject,ShtGrade,ShtCreator,ShtRegDate)" & _
        " VALUES (@f1,@f2,@f3,@f4,@f5,@f6,@f7)"
        Using SheetConnection = New OleDbConnection(ConfigurationManager.ConnectionStrings("SheetsConnectionString").ConnectionString)
            Dim com = New OleDbCommand(sqltxt, SheetConnection)
            com.Parameters.AddWithValue("@f1", "Sheets/" & sheetFile)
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
        End Using
        Response.Redirect("List.aspx")
    End Sub

    Protected Sub dd_ShtSubjects_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dd_ShtSubjects.SelectedIndexChanged

    End Sub
End Class
