<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Work Queue Types List: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
