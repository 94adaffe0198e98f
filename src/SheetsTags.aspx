<%@ Page Title="Sheet tags" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="SheetsTags.aspx.vb" Inherits="TeachersWorkSheets.SheetsTags" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Sheet tags</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" />
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT a.ShtName AS Sheet, t.Tags AS Tag FROM SheetsTags st JOIN ActivitySheet a ON a.ID = st.Sheets_fkID JOIN Tags t ON t.ID = st.Tags_fkID ORDER BY a.ShtName, t.Tags" />
</asp:Content>
