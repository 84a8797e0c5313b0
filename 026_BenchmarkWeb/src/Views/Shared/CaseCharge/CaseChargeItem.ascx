<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Case Charge Item: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
