<%@ Page Title="Sheet details" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="Details.aspx.vb" Inherits="TeachersWorkSheets.Details" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
    <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SheetDetailsSource" AutoGenerateRows="False" EnableViewState="False">
        <Fields>
            <asp:BoundField DataField="ShtName" HeaderText="Name" />
            <asp:BoundField DataField="ShtDescription" HeaderText="Description" />
            <asp:HyperLinkField DataNavigateUrlFields="ShtFile" DataTextField="ShtFile" HeaderText="File" />
            <asp:BoundField DataField="Likes" HeaderText="Likes" />
            <asp:BoundField DataField="AvgRating" HeaderText="Rating" />
            <asp:BoundField DataField="ShtSubject" HeaderText="Subject" />
            <asp:BoundField DataField="ShtGrade" HeaderText="Grade" />
            <asp:BoundField DataField="ShtCreator" HeaderText="Creator" />
            <asp:BoundField DataField="ShtRegDate" HeaderText="Date" DataFormatString="{0:d}" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="SheetDetailsSource" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT a.*, (SELECT AVG(Rating) FROM UserSheetRating WHERE SheetID = a.ID) AS AvgRating FROM ActivitySheet a WHERE a.ID = @ID">
        <SelectParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" /></SelectParameters>
    </asp:SqlDataSource>
    <asp:LinkButton ID="LinkButton1" runat="server" Text="Like" />
    <asp:SqlDataSource ID="likedatasource" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        InsertCommand="INSERT INTO usersheetliking (liker, sheetid) VALUES (@liker, @sheetid)"
        UpdateCommand="UPDATE ActivitySheet SET Likes = Likes + 1 WHERE ID = @ID">
        <InsertParameters>
            <asp:SessionParameter Name="liker" SessionField="username" />
            <asp:QueryStringParameter Name="sheetid" QueryStringField="ID" />
        </InsertParameters>
        <UpdateParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" /></UpdateParameters>
    </asp:SqlDataSource>
    <p>Rate: <ajaxToolkit:Rating ID="Rating1" runat="server" MaxRating="5" />
        <asp:Button ID="btn_SaveRating" runat="server" Text="Save rating" /></p>
    <h3>Comments</h3>
    <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" />
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
        SelectCommand="SELECT Author, Title, CommentBody AS Comment, RegDate AS Date FROM Comments WHERE Sheet_fkID = @ID ORDER BY ID">
        <SelectParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" /></SelectParameters>
    </asp:SqlDataSource>
    <p>Title: <asp:TextBox ID="tb_CommTitle" runat="server" /></p>
    <p>Comment: <asp:TextBox ID="tb_commBody" runat="server" TextMode="MultiLine" /></p>
    <asp:Button ID="btn_AddComm" runat="server" Text="Add comment" />
    <h3>Tags</h3>
    <asp:CheckBoxList ID="cb_Tags" runat="server" DataSourceID="SqlDataSource3" DataTextField="Tags" DataValueField="ID" RepeatDirection="Horizontal" />
    <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>" SelectCommand="SELECT ID, Tags FROM Tags ORDER BY Tags" />
    <asp:Button ID="btn_AddTagToDb" runat="server" Text="Tag the sheet" />
    <p>New tag: <asp:TextBox ID="tb_AddNewTag" runat="server" /> <asp:Button ID="btn_AddNewTag" runat="server" Text="Add tag" /></p>
</asp:Content>
