<%@ Page Language="C#" MasterPageFile="~/Views/Shared/Site.Master" Inherits="BenchmarkWeb.Views.Image.SearchMultipleCases" %>
<%-- Search in several cases' documents: the chosen cases, and the search form (Image.aspx/PerformMultipleCasesSearch). --%>
<asp:Content ContentPlaceHolderID="MainContent" runat="server">
    <h2>Search multiple cases</h2>
    <%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
    <form method="post" action="<%= Url.Action("PerformMultipleCasesSearch", "Image") %>">
        <input type="text" name="Query" placeholder="Words to find" required />
        <% if (Model != null && Model.CaseEntries != null) { var i = 0; foreach (var c in Model.CaseEntries) { %>
            <input type="hidden" name="CaseIds[<%= i++ %>]" value="<%= c.CaseId %>" />
        <% } } %>
        <button type="submit">Search</button>
    </form>
    <% Html.RenderPartial("~/Views/Image/_Actions.cshtml"); %>
</asp:Content>
