<%@ Page Title="All sheet details" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="SheetDetails.aspx.vb" Inherits="TeachersWorkSheets.SheetDetails" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>All sheet details</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="ActivitySheetSource" />
    <asp:SqlDataSource ID="ActivitySheetSource" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>" SelectCommand="SELECT * FROM ActivitySheet" />
    <asp:Button ID="Button1" runat="server" Text="Refresh" />
</asp:Content>
