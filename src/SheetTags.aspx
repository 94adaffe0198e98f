<%@ Page Title="Sheets with a tag" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="SheetTags.aspx.vb" Inherits="TeachersWorkSheets.SheetTags" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Sheets tagged "<%= Server.HtmlEncode(Request.QueryString["TagName"]) %>"</h2>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False">
        <Columns>
            <asp:HyperLinkField DataNavigateUrlFields="ID" DataNavigateUrlFormatString="Details.aspx?ID={0}" DataTextField="ShtName" HeaderText="Name" />
            <asp:BoundField DataField="ShtSubject" HeaderText="Subject" />
            <asp:BoundField DataField="ShtGrade" HeaderText="Grade" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT DISTINCT a.ID, a.ShtName, a.ShtSubject, a.ShtGrade FROM ActivitySheet a JOIN SheetsTags st ON st.Sheets_fkID = a.ID JOIN Tags t ON t.ID = st.Tags_fkID WHERE t.Tags = @TagName">
        <SelectParameters><asp:QueryStringParameter Name="TagName" QueryStringField="TagName" /></SelectParameters>
    </asp:SqlDataSource>
</asp:Content>
