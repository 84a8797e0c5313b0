<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Bookmarks Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
