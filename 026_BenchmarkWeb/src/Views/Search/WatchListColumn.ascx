<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Watch List Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
