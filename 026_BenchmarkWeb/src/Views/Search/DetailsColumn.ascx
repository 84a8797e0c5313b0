<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Details Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
