<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Subscription grid: unsubscribe from the case (CaseSubscriptionList.aspx/CaseUnsubscribeList). --%>
<form method="post" action="<%= Url.Action("CaseUnsubscribeList", "CaseSubscriptionList") %>"><input type="hidden" name="caseId" value="<%= Model.CaseId %>" /><button type="submit">Unsubscribe</button></form>
