<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Party Address: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
