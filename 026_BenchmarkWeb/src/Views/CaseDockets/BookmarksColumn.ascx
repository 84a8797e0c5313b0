<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CourtCaseDocket>" %>
<%-- Docket grid: the docket's bookmarks. --%>
<%= Model.BookmarksCount %>
