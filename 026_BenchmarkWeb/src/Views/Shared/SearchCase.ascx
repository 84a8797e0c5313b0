<%@ Control Language="C#" Inherits="BenchmarkWeb.Views.Shared.SearchCase" %>
<%-- The case search form: CourtCase.aspx/CaseSearch reads type, search and the advanced fields. --%>
<form method="post" action="<%= ResolveUrl("~/CourtCase.aspx/CaseSearch") %>">
    <%= System.Web.Helpers.AntiForgery.GetHtml() %>
    <p>
        <label for="type">Search by</label>
        <select id="type" name="type">
            <% foreach (var t in Enum.GetNames(typeof(Benchmark.Core.SearchType))) { %>
                <option value="<%= t %>"><%= t %></option>
            <% } %>
        </select>
        <input type="text" name="search" placeholder="Name or number" />
    </p>
    <details>
        <summary>Advanced</summary>
        <p><label>Opened from <input type="date" name="openedFrom" /></label> <label>to <input type="date" name="openedTo" /></label></p>
        <p><label>Closed from <input type="date" name="closedFrom" /></label> <label>to <input type="date" name="closedTo" /></label></p>
        <p><label>Court types <input type="text" name="courtTypes" /></label> <label>Case types <input type="text" name="caseTypes" /></label></p>
        <p><label>Party types <input type="text" name="partyTypes" /></label> <label>Divisions <input type="text" name="divisions" /></label></p>
        <p><label>Statutes <input type="text" name="statutes" /></label> <label>Case status <input type="text" name="caseStatus" /></label></p>
        <p><label>Party date of birth <input type="date" name="partyDOB" /></label> <label>Birth year <input type="number" name="partyBirthYear" /></label></p>
        <p><label>Property address <input type="text" name="propertyAddress" /></label> <label>City <input type="text" name="propertyCity" /></label>
           <label>Zip <input type="text" name="propertyZip" /></label> <label>Subdivision <input type="text" name="propertySubDivision" /></label></p>
        <p><label>Attorney file number <input type="text" name="attorneyFileNumber" /></label> <label>Law firm <input type="text" name="lawFirm" /></label></p>
    </details>
    <p>
        <img src="<%= ResolveUrl("~/CourtCase.aspx/CaptchaImage?prefix=search") %>" alt="Captcha" />
        <input type="text" name="Captcha" placeholder="Answer" />
    </p>
    <p><button type="submit">Search</button></p>
</form>
