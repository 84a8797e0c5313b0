<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl" %>
<%-- Image Viewer Column: the model's fields. --%>
<%= BenchmarkWeb.Helpers.ViewFields.Render(Model) %>
