<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Recent Court Docket: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
