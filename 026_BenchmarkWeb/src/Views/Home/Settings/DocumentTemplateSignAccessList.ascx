<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Document Template Sign Access List: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
