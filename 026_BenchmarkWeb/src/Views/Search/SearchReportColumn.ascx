<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Search Report Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
