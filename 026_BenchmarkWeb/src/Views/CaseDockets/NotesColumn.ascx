<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Notes Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
