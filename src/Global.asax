<%@ Application Language="C#" CodeBehind="Global.asax.vb" Inherits="TeachersWorkSheets.Global_asax" %>
