<%@ Page Title="Profiles" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="UseProfileDisplay.aspx.vb" Inherits="TeachersWorkSheets.UseProfileDisplay" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Profiles</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" />
    <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource1" AllowPaging="True" />
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT DinerId, FirstName, LastName, Gender, age, Grades, TeachingSubject, DateOfBirth FROM UserProfile" />
</asp:Content>
