<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Documents: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
