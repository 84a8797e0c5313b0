<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Case Subscription List Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
