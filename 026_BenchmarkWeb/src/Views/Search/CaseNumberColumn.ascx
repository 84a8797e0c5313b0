<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: the case number, linked to the case. --%>
<a href="<%= Url.Action("Details", "CourtCase", new { id = Model.CaseId, digest = BenchmarkWeb.Helpers.Helpers.GetDigest(null, Model.CaseId.ToString()) }) %>"><%: Model.CaseNumber %></a>
