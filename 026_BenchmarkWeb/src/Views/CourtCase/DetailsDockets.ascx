<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Details Dockets: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
