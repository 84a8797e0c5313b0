<%@ Control Language="C#" Inherits="System.Web.Mvc.ViewUserControl<Benchmark.Core.CourtCaseDocket>" %>
<%-- Docket grid: the docket's notes (CaseDockets.aspx/GetDocketNotes). --%>
<a href="#" data-url="<%= Url.Action("GetDocketNotes", "CaseDockets") %>" data-docketid="<%= Model.CaseDocketId %>"><%= Model.NoteCount %> note(s)</a>
