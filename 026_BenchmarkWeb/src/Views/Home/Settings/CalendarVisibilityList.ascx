<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Calendar Visibility List: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
