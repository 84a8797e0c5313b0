<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CourtCaseDocket>" %>
<%-- Docket grid: the docket's document image (Image.aspx/GetDocumentPage). --%>
<% if (Model.DocumentCount > 0) { %><a href="<%= Url.Action("GetDocumentPage", "Image", new { documentId = Model.DocumentId, digest = BenchmarkWeb.Helpers.Helpers.GetDigest(null, Model.DocumentId.ToString()) }) %>" target="_blank">Image</a><% } %>
