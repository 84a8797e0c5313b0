<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- e File Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
