<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CaseSearchResult>" %>
<%-- Search grid: the party's name. --%>
<%: Model.DisplayName %>
