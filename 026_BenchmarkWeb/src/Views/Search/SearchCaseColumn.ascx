<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: search this case's documents (Image.aspx/SearchMultipleCases). --%>
<a href="<%= Url.Action("SearchMultipleCases", "Image") %>" data-caseid="<%= Model.CaseId %>">Search documents</a>
