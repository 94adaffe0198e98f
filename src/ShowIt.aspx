<%@ Page Title="Sheet" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="ShowIt.aspx.vb" Inherits="TeachersWorkSheets.ShowIt" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <ajaxToolkit:ToolkitScriptManager ID="ToolkitScriptManager1" runat="server" />
    <asp:DetailsView runat="server" DataSourceID="ShowitDataSource" AutoGenerateRows="False" EnableViewState="False">
        <Fields>
            <asp:BoundField DataField="ShtName" HeaderText="Name" />
            <asp:BoundField DataField="ShtDescription" HeaderText="Description" />
            <asp:HyperLinkField DataNavigateUrlFields="ShtFile" DataTextField="ShtFile" HeaderText="File" />
            <asp:BoundField DataField="Likes" HeaderText="Likes" />
            <asp:BoundField DataField="AvgRating" HeaderText="Rating" />
        </Fields>
    </asp:DetailsView>
    <asp:SqlDataSource ID="ShowitDataSource" runat="server" ConnectionString="<%$ ConnectionStrings:SheetsConnectionString %>" ProviderName="<%$ ConnectionStrings:SheetsConnectionString.ProviderName %>"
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
    <p><asp:Label ID="lb_comTitle" runat="server" AssociatedControlID="tb_TitleCom" Text="Comment title:" />
        <asp:TextBox ID="tb_TitleCom" runat="server" /></p>
    <p>Comment: <asp:TextBox ID="tb_ComntBody" runat="server" TextMode="MultiLine" /></p>
    <asp:Button ID="btn_AddComnt" runat="server" Text="Add comment" />
</asp:Content>
