/*
 * Extends cCase with service email parties that load lazily. A caller-supplied delegate fetches
 * the full party set once, and three derived lists split it into internal, internal case-email and
 * external parties, each filtered and cached on first read. Each cache is filled only once, so
 * later changes to the source set are not reflected. ExcludeEmailPartyTypes removes parties by
 * type from any of these lists.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;

using FENRIZA.Court.Business;
using FENRIZA.Court;
// using FENRIZA.Court.ExtensionMethods; (declared nowhere in the suite)
using FENRIZA.SharedRemoting;
using Benchmark.Core.Entities;
// using Benchmark.Core.Extensions; (declared nowhere in the suite)
using Newtonsoft.Json.Linq;
using Newtonsoft.Json;
using System.Data.SqlClient;

namespace Benchmark.Core.Model
{
    public class TemplateCase : cCase
    {
        /// <summary>
        /// These caches stay null until their properties are first read.
        /// </summary>
        private CourtCaseEmailParties _serviceEmailParties;
        private List<CourtCaseEmailParty> _serviceEmailPartiesInternal;
        private List<CourtCaseEmailParty> _serviceEmailCasePartiesInternal;
        private List<CourtCaseEmailParty> _serviceEmailPartiesExternal;


        /// <summary>
        /// Must be assigned before ServiceEmailParties or any derived list is read, because the
        /// getter invokes it without a null check and would throw NullReferenceException.
        /// </summary>
        public Func<CourtCaseEmailParties> GetServiceEmailParties { get; set; }

        public CourtCaseEmailParties ServiceEmailParties
        {
            get
            {
                if (_serviceEmailParties == null)
                {
                    // If the delegate returns null, nothing is cached and the delegate runs again
                    // on the next read.
                    _serviceEmailParties = GetServiceEmailParties();
                }

                return _serviceEmailParties;
            }
        }

        public List<CourtCaseEmailParty> ServiceEmailPartiesInternals
        {
            get
            {
                if (_serviceEmailPartiesInternal == null)
                {
                    _serviceEmailPartiesInternal = ServiceEmailParties.Where(x => !x.External).ToList();
                }

                return _serviceEmailPartiesInternal;
            }
        }

        public List<CourtCaseEmailParty> ServiceEmailCasePartiesInternals
        {
            get
            {
                if (_serviceEmailCasePartiesInternal == null)
                {
                    // Keeps only parties that are both not External and flagged CaseEmail, so this
                    // list is a subset of ServiceEmailPartiesInternals.
                    _serviceEmailCasePartiesInternal = ServiceEmailParties.Where(x => !x.External && x.CaseEmail).ToList();
                }

                return _serviceEmailCasePartiesInternal;
            }
        }

        public List<CourtCaseEmailParty> ServiceEmailPartiesExternals
        {
            get
            {
                if (_serviceEmailPartiesExternal == null)
                {
                    _serviceEmailPartiesExternal = ServiceEmailParties.Where(x => x.External).ToList();
                }

                return _serviceEmailPartiesExternal;
            }
        }


        public List<CourtCaseEmailParty> ExcludeEmailPartyTypes(List<CourtCaseEmailParty> parties, params string[] partyTypes)
        {
            // Matches types while ignoring case under the current culture, so passing "judge"
            // removes a party whose CasePartyType is "Judge". A party with a null type is kept,
            // and with no partyTypes every party is returned in a new list.
            return parties.Where(x => !partyTypes.Any(y => y.Equals(x.CasePartyType, StringComparison.CurrentCultureIgnoreCase))).ToList();
        }

        public TemplateCase(FENRIZADataBase db, cGlobal g) : base(db, g)
        {
        }
    }
}
