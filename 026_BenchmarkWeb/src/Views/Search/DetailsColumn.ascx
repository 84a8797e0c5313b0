<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: the case's details link. --%>
<a href="<%= Url.Action("Details", "CourtCase", new { id = Model.CaseId, digest = BenchmarkWeb.Helpers.Helpers.GetDigest(null, Model.CaseId.ToString()) }) %>">Details</a>
