<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Add To Cart Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
