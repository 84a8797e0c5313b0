<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Case Number Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
