<%@ Page Title="Link tags" Language="C#" MasterPageFile="~/Site.Master" AutoEventWireup="false" CodeBehind="LinkTagToSheet.aspx.vb" Inherits="TeachersWorkSheets.LinkTagToSheet" %>
<asp:Content ContentPlaceHolderID="MainContent" runat="server" />
