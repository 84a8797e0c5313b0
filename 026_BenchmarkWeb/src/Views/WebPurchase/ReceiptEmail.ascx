<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Receipt Email: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
