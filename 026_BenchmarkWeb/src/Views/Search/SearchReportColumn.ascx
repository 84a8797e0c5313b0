<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: pick the case for the search report (CurrentUser.aspx/UpdateSearchReportSelected). --%>
<input type="checkbox" class="search-report" data-url="<%= Url.Action("UpdateSearchReportSelected", "CurrentUser") %>" data-caseid="<%= Model.CaseId %>" data-partyid="<%= Model.PartyId %>" />
