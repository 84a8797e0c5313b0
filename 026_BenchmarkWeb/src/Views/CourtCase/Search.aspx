<%@ Page Language="C#" MasterPageFile="~/Views/Shared/Site.Master" Inherits="System.Web.Mvc.ViewPage<Benchmark.Core.SearchResult>" %>
<%@ Register TagPrefix="bm" TagName="SearchCase" Src="~/Views/Shared/SearchCase.ascx" %>
<%-- Case search results (CourtCase.aspx/CaseSearch, /Search): a row per case, linked to its details. --%>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Search results</h2>
    <% if (Model == null || Model.Cases == null || Model.Cases.Count == 0) { %>
        <p>No cases found.</p>
    <% } else { %>
    <table class="table">
        <thead><tr><th>Case number</th><th>Name</th><th>Party type</th><th>Status</th></tr></thead>
        <tbody>
        <% foreach (var c in Model.Cases) { %>
            <tr>
                <td><a href="<%= Url.Action("Details", "CourtCase", new { id = c.CaseId, digest = BenchmarkWeb.Helpers.Helpers.GetDigest(null, c.CaseId.ToString()) }) %>"><%: c.CaseNumber %></a></td>
                <td><%: c.DisplayName %></td>
                <td><%: c.CasePartyType %></td>
                <td><%: c.CaseStatus %></td>
            </tr>
        <% } %>
        </tbody>
    </table>
    <% } %>
    <h3>New search</h3>
    <bm:SearchCase runat="server" />
    <% Html.RenderPartial("~/Views/CourtCase/_Actions.cshtml"); %>
</asp:Content>
