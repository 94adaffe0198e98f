<%@ Page Title="Upload a sheet" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="SheetUploading.aspx.vb" Inherits="TeachersWorkSheets.SheetUploading" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Upload a sheet</h2>
    <p>File: <asp:FileUpload ID="fup_SFile" runat="server" /></p>
    <p>Name: <asp:TextBox ID="tb_SName" runat="server" /></p>
    <p>Description: <asp:TextBox ID="tb_SDesc" runat="server" TextMode="MultiLine" /></p>
    <p>Subject:
        <asp:DropDownList ID="dd_ShtSubjects" runat="server">
            <asp:ListItem>Maths</asp:ListItem>
            <asp:ListItem>English</asp:ListItem>
            <asp:ListItem>Science</asp:ListItem>
            <asp:ListItem>History</asp:ListItem>
            <asp:ListItem>Geography</asp:ListItem>
            <asp:ListItem>Art</asp:ListItem>
            <asp:ListItem>Music</asp:ListItem>
        </asp:DropDownList>
        Grade:
        <asp:DropDownList ID="dd_Shtgrade" runat="server">
            <asp:ListItem>1</asp:ListItem>
            <asp:ListItem>2</asp:ListItem>
            <asp:ListItem>3</asp:ListItem>
            <asp:ListItem>4</asp:ListItem>
            <asp:ListItem>5</asp:ListItem>
            <asp:ListItem>6</asp:ListItem>
            <asp:ListItem>7</asp:ListItem>
            <asp:ListItem>8</asp:ListItem>
            <asp:ListItem>9</asp:ListItem>
            <asp:ListItem>10</asp:ListItem>
            <asp:ListItem>11</asp:ListItem>
            <asp:ListItem>12</asp:ListItem>
        </asp:DropDownList></p>
    <asp:Button ID="Button1" runat="server" Text="Upload" />
</asp:Content>
