<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: add the case's documents to the cart (WebPurchase.aspx/AddAllToCart). --%>
<form method="post" action="<%= Url.Action("AddAllToCart", "WebPurchase") %>"><input type="hidden" name="caseid" value="<%= Model.CaseId %>" /><input type="hidden" name="digest" value="<%= BenchmarkWeb.Helpers.Helpers.GetDigest(null, Model.CaseId.ToString()) %>" /><button type="submit">Add to cart</button></form>
