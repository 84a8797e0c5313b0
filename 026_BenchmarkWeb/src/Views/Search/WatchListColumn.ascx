<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Watch list grid: take the case off the watch list (WatchList.aspx/AddRemoveWatchListCase). --%>
<form method="post" action="<%= Url.Action("AddRemoveWatchListCase", "WatchList") %>"><input type="hidden" name="caseId" value="<%= Model.CaseId %>" /><button type="submit">Remove</button></form>
