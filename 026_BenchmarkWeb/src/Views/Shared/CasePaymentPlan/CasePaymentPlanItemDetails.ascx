<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Case Payment Plan Item Details: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
