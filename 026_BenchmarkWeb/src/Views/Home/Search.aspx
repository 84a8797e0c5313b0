<%@ Page Language="C#" MasterPageFile="~/Views/Shared/Site.Master" Inherits="System.Web.Mvc.ViewPage" %>
<%@ Register TagPrefix="bm" TagName="SearchCase" Src="~/Views/Shared/SearchCase.ascx" %>
<%-- The case search page: the search form (SearchCase.ascx) posts to CourtCase.aspx/CaseSearch. --%>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Case search</h2>
    <% if (!string.IsNullOrEmpty(ViewData["Message"] as string)) { %>
        <p class="alert alert-warning"><%: ViewData["Message"] %></p>
    <% } %>
    <bm:SearchCase runat="server" />
</asp:Content>
