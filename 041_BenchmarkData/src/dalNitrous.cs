/*
 * Serves document text search: finding matching documents, fetching their OCR JSON and selection
 * text, and building highlight regions for matched words. Everything reads through stored
 * procedures or SQL on the connection owned by baseDal, with Dapper used where results are mapped
 * straight to types or strings. GetDocuments collapses per-page rows into one entry per document
 * and ranks them, and GetRegions merges several JSON array fragments returned by the database into
 * one array string. There is no remote data service branch in this class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using Benchmark.Core;
using Benchmark.Core.Database;

using Dapper; // was FENRIZA.Shared.Dapper, the vendored copy of the Dapper package

namespace Benchmark.Data
{
    public class dalNitrous : baseDal, INitrous, IdalNitrousDataService
    {
        #region Constructors

        public dalNitrous(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        { }

        #endregion

        #region Public Methods

        /// <summary>
        /// Returns the procedure's scalar as a string; Convert.ToString turns a null or DBNull
        /// result into an empty string, so callers get "" when nothing matches.
        /// </summary>
        public string GetDocumentsForCaseDocket(int artifactId, int caseDocketId, int previousId, int nextId, string wordIds)
        {
            string json;
            using(dalCommand cmd = this.NewCommand("Web_GetSearchDocumentsOCRJsonForCaseDockets"))
            {
                cmd.NewParameter.Int32Parameter("@ArtifactId", artifactId);
                cmd.NewParameter.Int32Parameter("@CaseDocketId", caseDocketId);
                cmd.NewParameter.Int32Parameter("@PreviousId", previousId);
                cmd.NewParameter.Int32Parameter("@NextId", nextId);

                // @WordId is sent only when word ids are given, so a blank value leaves the
                // procedure to use its own default.
                if(!string.IsNullOrWhiteSpace(wordIds))
                {
                    cmd.NewParameter.StringParameter("@WordId", wordIds);
                }
                json = Convert.ToString(cmd.ExecuteScalar());
            }

            return json;
        }

        /// <summary>
        /// caseIds must not be null; an empty list means no case filter.
        /// </summary>
        public NitrousDocuments GetDocuments(string param, string words, int partyId, List<int> caseIds)
        {
            string sql = "Web_SearchTextInDocuments";

            var documents = new NitrousDocuments();
            List<NitrousDocument> dbResults;
            // The command is created only for its connection; the query itself runs through Dapper
            // as a stored procedure call.
            using(dalCommand cmd = this.NewSqlCommand(sql))
            {
                dynamic sprocParams;

                // CommaDelimitedCaseIds is added only for a non-empty list, e.g. [4, 7] becomes
                // "4,7"; with no ids the parameter is omitted entirely.
                if(caseIds.Count > 0)
                {
                    sprocParams = new
                    {
                        PartyId = partyId,
                        ExactPhraseSent = param,
                        PhrasesSent = words,
                        CommaDelimitedCaseIds = string.Join(",", caseIds)
                    };
                }
                else
                {
                    sprocParams = new
                    {
                        PartyId = partyId,
                        ExactPhraseSent = param,
                        PhrasesSent = words
                    };
                }

                dbResults = SqlMapper.Query<NitrousDocument>(cmd.Connection, sql, sprocParams, commandType: CommandType.StoredProcedure);
            }

            // With no rows the empty collection created above is returned.
            if(dbResults != null && dbResults.Count > 0)
            {
                // Rows are grouped per ArtifactId and DocumentID and the group's first row stands
                // for the document, e.g. two rows with SearchWordId 3 and 9 become one document
                // with "3,9".
                documents = new NitrousDocuments(dbResults
                        .GroupBy(x => new { x.ArtifactId, x.DocumentID })
                        .Select(x =>
                        {
                            var d = x.First();
                            d.SearchWordId = string.Join(",", x.Select(y => y.SearchWordId)); //Collect all the SearchWordIDs for this document concatenated into a comma-delimited string.

                            d.HasOCR = x.Any(y => y.HasOCR); //If any page has an OCR then the whole document is marked as having OCR.

                            return d;
                        })
                        .OrderByDescending(x => x.ArtifactRank)
                        .ThenBy(x => x.CaseDocketID)
                        .ThenBy(x => x.PageSequence));
            }

            return documents;
        }

        public string GetDocumentSelectionText(int documentID, int documentRecognitionID)
        {
            string sql = "Web_GetDocumentSelectionText";
            using(dalCommand cmd = this.NewCommand(sql))
            {
                cmd.NewParameter.Int32Parameter("@DocumentID", documentID);
                cmd.NewParameter.Int32Parameter("@DocumentRecognitionID", documentRecognitionID);

                // The as cast yields null when the procedure returns no row or a non-string value.
                return cmd.ExecuteScalar() as string;
            }
        }

        /// <summary>
        /// Reads the six zone columns of one recognition row into a NitrousRegion via Utl.
        /// </summary>
        [Obsolete("This method is replaced by GetRegions. This was left in place to accomodate existing calls.")]
        public NitrousRegion GetRegion(int dr)
        {
            NitrousRegion region = new NitrousRegion();

            string sql = "SELECT ZoneBottom, ZoneHeight, ZoneLeft, ZoneRight, ZoneTop, ZoneWidth FROM tblDocumentRecognition (NOLOCK) WHERE DocumentRecognitionID = " + dr.ToString();
            using(dalCommand cmd = this.NewSqlCommand(sql))
            using(var reader = cmd.ExecuteReader())
            {
                region = Utl.ReaderToCoreObject<NitrousRegion>(reader);
            }

            return region;
        }

        /// <summary>
        /// Returns one JSON array string built from all region rows, or an empty string when there
        /// are none.
        /// </summary>
        public string GetRegions(int documentId, string searchWordId)
        {
            IEnumerable<string> dbResults;

            using(dalCommand cmd = this.NewCommand("Web_GetSearchDocumentRegions"))
            {
                if(string.IsNullOrWhiteSpace(searchWordId))
                {
                    // Dapper's Query buffers rows by default, so the results are already in memory
                    // when the command is disposed below.
                    dbResults = cmd.Connection.Query<string>("Web_GetSearchDocumentRegions", new { DocumentID = documentId }, commandType: CommandType.StoredProcedure);
                }
                else
                {
                    dbResults = cmd.Connection.Query<string>("Web_GetSearchDocumentRegions", new { DocumentID = documentId, SearchWordId = searchWordId }, commandType: CommandType.StoredProcedure);
                }
            }

            if(dbResults.Count() > 0)
            {
                // Fragments are concatenated, brackets turned into commas and doubled commas
                // collapsed, e.g. "[{a},{b}]" and "[{c}]" give ",{a},{b},{c},", whose ends become
                // "[" and "]" below.
                string regionsString = string.Join(string.Empty, dbResults.ToArray())
                                                        .Replace('[', ',')
                                                        .Replace(']', ',')
                                                        .Replace(",,", ",");
                // A lone row of "[]" reduces to "," (length 1), so it falls through and yields an
                // empty string instead of a bracket pair.
                if(regionsString.Length > 1)
                {
                    char[] charArray = regionsString.ToCharArray();
                    charArray[0] = '[';
                    charArray[charArray.Length - 1] = ']';

                    return new string(charArray);
                }
            }

            return string.Empty;
        }

        #endregion

        #region IDAL Methods

        ICache IDAL.Cache
        {
            get { return base.Cache; }
        }

        #endregion
    }
}
