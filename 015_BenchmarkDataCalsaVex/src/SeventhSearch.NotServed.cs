/*
 * Gives SeventhSearch case-search signatures: by case number, agency number, SAO number, warrant
 * number, name, a party's open cases and a raw query. Each is tagged [IgnoreDALMethod] and throws
 * NotImplementedException, so no CaseSearchResults, empty or full, is ever returned from this
 * class.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Attributes;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// The ISearch members that this provider does not serve. As with the provider's other such members,
    /// [IgnoreDALMethod] tells the business layer's dispatcher (016 BaseBussinessHelper.Execute) never to call
    /// them here and to ask the next provider (041 Benchmark.Data, the local database) instead.
    /// </summary>
    public partial class SeventhSearch
    {
        /// <summary>
        /// The four number searches and the name search share the same four visibility flags in the
        /// same order, followed by a SearchFilter. None is applied here, so the flags cannot widen
        /// or narrow anything.
        /// </summary>
        [IgnoreDALMethod]
        public CaseSearchResults CaseNumberSearch(int loggedInPartyId, string caseNumber, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseSearchResults CaseNumberSearchAgency(int loggedInPartyId, string agencyCaseNumber, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseSearchResults CaseNumberSearchSAO(int loggedInPartyId, string caseNumberSAO, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseSearchResults CaseNumberSearchWarrant(int loggedInPartyId, string warrantNumber, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseSearchResults NameSearch(int loggedInPartyId, string lastOrBusinessName, string firstName, string middleName, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// partyIds is one string, and start and end bound a range; an end below start is not
        /// rejected.
        /// </summary>
        [IgnoreDALMethod]
        public CaseSearchResults PartyOpenCasesSearch(int loggedInPartyId, string partyIds, int start, int end)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The sql text and paramList are never executed or counted, so a mismatch between
        /// placeholders and values goes unnoticed here.
        /// </summary>
        [IgnoreDALMethod]
        public CaseSearchResults Search(int loggedInPartyId, string sql, List<string> paramList)
        {
            throw new NotImplementedException();
        }
    }
}
