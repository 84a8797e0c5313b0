<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Party Phone: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
