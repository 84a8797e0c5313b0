<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Web Role Party Table: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
