<%@ Page Title="Sheets" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="List.aspx.vb" Inherits="TeachersWorkSheets.List" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Sheets</h2>
    <p><asp:ImageButton ID="ImageButton1" runat="server" PostBackUrl="~/SheetUploading.aspx" AlternateText="Upload a sheet"
        ImageUrl="data:image/gif;base64,R0lGODlhAQABAIAAAAAAAP///yH5BAEAAAAALAAAAAABAAEAAAIBRAA7" /></p>
    <p>Tag: <asp:TextBox ID="tb_TagSearch" runat="server" /> <asp:Button ID="btn_TagSearch" runat="server" Text="Find sheets" /></p>
    <p>Tags:
        <asp:Repeater ID="Repeater2" runat="server" DataSourceID="SqlDataSource2">
            <ItemTemplate><a href='SheetTags.aspx?TagName=<%# Server.UrlEncode(Eval("Tags").ToString()) %>'><%# Server.HtmlEncode(Eval("Tags").ToString()) %></a></ItemTemplate>
            <SeparatorTemplate> | </SeparatorTemplate>
        </asp:Repeater></p>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" AutoGenerateColumns="False">
        <Columns>
            <asp:BoundField DataField="ShtName" HeaderText="Name" />
            <asp:BoundField DataField="ShtSubject" HeaderText="Subject" />
            <asp:BoundField DataField="ShtGrade" HeaderText="Grade" />
            <asp:BoundField DataField="ShtCreator" HeaderText="Creator" />
            <asp:BoundField DataField="ShtRegDate" HeaderText="Date" DataFormatString="{0:d}" />
            <asp:HyperLinkField DataNavigateUrlFields="ShtFile" Text="File" />
            <asp:HyperLinkField DataNavigateUrlFields="ID" DataNavigateUrlFormatString="Details.aspx?ID={0}" Text="Details" />
            <asp:HyperLinkField DataNavigateUrlFields="ID" DataNavigateUrlFormatString="ShowIt.aspx?ID={0}" Text="Show" />
        </Columns>
    </asp:GridView>
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT ID, ShtFile, ShtName, ShtSubject, ShtGrade, ShtCreator, ShtRegDate FROM ActivitySheet ORDER BY ID DESC" />
    <h3>Sheets per tag</h3>
    <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" />
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT t.Tags, COUNT(st.Sheets_fkID) AS Sheets FROM Tags t LEFT JOIN SheetsTags st ON st.Tags_fkID = t.ID GROUP BY t.ID, t.Tags ORDER BY t.Tags" />
</asp:Content>
