<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: e-file into this case (eFile.aspx/ExistingCase). --%>
<% if (Model.CanEfile) { %><a href="<%= Url.Action("ExistingCase", "eFile", new { id = Model.CaseId }) %>">e-File</a><% } %>
