<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Web Role Party Item: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
