<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CourtCaseDocket>" %>
<%-- Docket grid: put the docket in the image viewer (Image.aspx/AddToImageViewer). --%>
<input type="checkbox" class="image-viewer" data-url="<%= Url.Action("AddToImageViewer", "Image") %>" data-casedocketid="<%= Model.CaseDocketId %>"<%= Model.InImageViewer ? " checked" : "" %> />
