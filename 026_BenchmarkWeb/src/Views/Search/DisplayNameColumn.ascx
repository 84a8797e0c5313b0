<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Display Name Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
