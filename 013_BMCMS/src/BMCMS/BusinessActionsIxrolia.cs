/*
 * Answers court e-filing web service calls. Case-list and single-case queries become searches
 * against the case management business layer. The cases found, with their status and parties, are
 * mapped into NIEM/ECF case objects whose concrete type comes from the court type's category.
 * Incoming record-filing requests are saved as XML files and passed to an asynchronous handler;
 * later, SendEFileBack rebuilds a docketing callback from the stored received XML, notifies the
 * filing review service and completes the e-file. Each public entry point gets its own connection
 * and current user and logs progress, serialized messages and errors to the e-file log. Query
 * failures return as ECF error lists, while RecordFiling wraps and rethrows.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;

using System.Configuration;
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.CaseListResponse;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using String = Niem.Proxy.xsd.v20.String;
using Debug = System.Diagnostics.Debug;

using Benchmark.Core;
using Benchmark.Business;
using Benchmark.Core.Enums;
using BMCMS.DependencyInjection;
using BMCMS.Common;
using CourtCase = Benchmark.Core.CourtCase;

namespace BMCMS
{
    /// <summary>
    /// The class has no fields, so instances carry no state between calls. Connection, user and
    /// data layer objects are created inside each call and dropped when it returns.
    /// </summary>
    public class BusinessActionsIxrolia : IBusinessActions
    {
        public BusinessActionsIxrolia()
        {
        }

        /// <summary>
        /// The connection string argument is not stored; the methods below get their connection
        /// from BusinessActions.GetConnection when they run.
        /// </summary>
        public BusinessActionsIxrolia(string connectionString)
        {
        }

        #region NIEM Request To BMCMS Search

        /// <summary>
        /// Reads only the first docket ID of the first queried case. A null anywhere along the
        /// chain yields null, and GetCaseList then falls back to a party-name search.
        /// </summary>
        private string GetCaseNumberFromGetCaseListRequest(GetCaseListRequest getCaseListRequest)
        {
            return getCaseListRequest?.CaseListQueryMessage?.CaseListQueryCase?.FirstOrDefault()?.CaseDocketID?.FirstOrDefault()?.Value;
        }

        /// <summary>
        /// Builds a search name from the first queried case participant. Organization
        /// representations give the first organization name, and person representations give
        /// "Surname, Given Middle". A missing participant or any other representation type returns
        /// null, which means GetCaseList runs no search.
        /// </summary>
        private string GetSearchNameFromGetCaseListRequest(GetCaseListRequest getCaseListRequest)
        {
            string name = null;
            Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType caseParticipant = getCaseListRequest?.CaseListQueryMessage?.CaseListQueryCaseParticipant?.FirstOrDefault()?.CaseParticipant;

            // The switch is on a nullable enum, so a missing participant matches no case and name
            // stays null.
            switch (caseParticipant?.EntityRepresentationType)
            {
                case EntityRepresentationTpes.Item:
                case EntityRepresentationTpes.Item1:
                case EntityRepresentationTpes.Item5:
                    // Only the first organization name is used, even when the participant lists
                    // several.
                    name = (caseParticipant.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.OrganizationType)?.OrganizationName?.FirstOrDefault().Value;
                    break;

                case EntityRepresentationTpes.Item2:
                case EntityRepresentationTpes.Item3:
                case EntityRepresentationTpes.Item4:
                    PersonNameType personName = (caseParticipant.EntityRepresentation as Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType)?.PersonName?.FirstOrDefault();
                    // Worked example: surname "Doe", given "Jane", no middle gives "Doe, Jane "
                    // before trimming. Surname "Doe", no given name, middle "Q" gives "Doe,  Q"
                    // with two spaces.
                    name = string.Concat(new[]
                                {
                                    personName?.PersonSurName?.FirstOrDefault()?.Value, ", ",
                                    personName?.PersonGivenName?.FirstOrDefault()?.Value, " ",
                                    personName?.PersonMiddleName?.FirstOrDefault()?.Value
                                });

                    // TrimEnd drops the trailing space left when the middle name (or both given
                    // and middle) is missing, so "Doe, Jane " becomes "Doe, Jane".
                    name = name.TrimEnd();
                    // Collapses the double space left by a missing given name, so "Doe,  Q"
                    // becomes "Doe, Q". This is a single pass of Replace, not a loop.
                    name = name.Replace("  ", " ");
                    break;
            }

            return name;
        }

        #endregion

        #region Main EFiling Services

        /// <summary>
        /// getCaseList
        /// 
        /// Return the case list (if any) matching the search criteria
        /// </summary>
        /// <param name="getCaseListRequest"></param>
        /// <returns></returns>
        public GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest)
        {
            // The response stays null until the try block builds it. Every later step, including
            // the catch, writes into that object.
            GetCaseListResponse getCaseListResponse = null;
            // The connection and user are created once here and shared by every log write and
            // business service call in this method.
            ConnectionInfo connection = BusinessActions.GetConnection();
            IUser user = new CurrentUser();
            { EFileLogEntry log = new EFileLogEntry() { Action = "Get list of possible cases..." };
            {
                // This entry is written before anything that can fail, so every call leaves at
                // least one log row.
                EFileLog.WriteEntry(connection, user, log);
            }}

            // The response envelope is built first so that errors found later can be attached to
            // CaseListResponseMessage.Error. CaseCourt is copied back unchanged from the query.
            try
            {
                //Initialize the response
                getCaseListResponse = new GetCaseListResponse
                {
                    CaseListResponseMessage = new CaseListResponseMessageType
                    {
                        SendingMDELocationID =
                                  new IdentificationType(UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                        SendingMDEProfileCode =
                                  "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                        CaseCourt = getCaseListRequest?.CaseListQueryMessage?.CaseCourt
                    }
                };



                // Serializes the incoming request only to log it. Decoding the bytes as ASCII
                // means any non-ASCII character shows up as '?' in the logged text.
                using (MemoryStream stream = new MemoryStream())
                {
                    XmlSerializer serializer = new XmlSerializer(typeof(GetCaseListRequest));
                    serializer.Serialize(stream, getCaseListRequest);
                    string xml = System.Text.Encoding.ASCII.GetString(stream.ToArray());
                    { EFileLogEntry log = new EFileLogEntry() { Action = "Search XML", RawUrl = xml.ToString() };
                    {
                        EFileLog.WriteEntry(connection, user, log);
                    }}
                }

                // A docket ID in the query takes precedence over any participant name.
                string caseNumber = GetCaseNumberFromGetCaseListRequest(getCaseListRequest);

                // The filter limits results to the current user's court types, case types and
                // divisions, each joined as a comma list (court type ids 2 and 7 give "2,7").
                // Party types use a fixed list. Only the first page of up to 100 results is
                // requested. Type and search are set for real just below.
                CaseSearchFilter searchFilter = new CaseSearchFilter
                {
                    Type = SearchType.CaseNumber,
                    search = string.Empty,
                    courtTypes = string.Join(",", user.CourtTypes.Select(x => x.CourtTypeId.ToString()).ToArray()),
                    caseTypes = string.Join(",", user.CaseTypes.Select(x => x.CaseTypeId.ToString()).ToArray()),
                    partyTypes = "1,2,3,4,5",
                    divisions = string.Join(",", user.Divisions.Select(x => x.DivisionId.ToString()).ToArray()),
                    page = 1,
                    pageSize = 100
                };
			
                // Whitespace-only case numbers count as missing, so they fall through to the party
                // search.
                if (!string.IsNullOrWhiteSpace(caseNumber))
                {
                    searchFilter.Type = SearchType.CaseNumber;
                    searchFilter.search = caseNumber;
                }
                else //If we didn't find a case number, we will search our based upon the Party Search Request
                {
                    // Party search uses the name built from the first participant. That name can
                    // be null, which skips the search.
                    searchFilter.Type = SearchType.Party;
                    searchFilter.search = GetSearchNameFromGetCaseListRequest(getCaseListRequest);
                }

                //if we have a valid search populate response
                if (!string.IsNullOrWhiteSpace(searchFilter.search))
                {

                    SearchResult response = null;
                    { Search searchBusiness = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.Search>(connection, user);
                    {
                        // The search service is resolved per call with the same connection and
                        // user, so results are already scoped to the filter built above.
                        response = searchBusiness.GetCasesForSearchNew(searchFilter);
                    }}

                    // The null-conditional chain makes a null result, or null Cases, compare as
                    // false and skip the case building.
                    if (response?.Cases?.Count > 0)
                    {
                        // Only results flagged CanEfile are kept; the rest never reach the
                        // response.
                        List<CaseSearchResult> caseSearchResults = response.Cases.Where(x => x.CanEfile).ToList();

                        if (caseSearchResults.Count > 0)
                        {
                            { Benchmark.Business.CourtCase courtCaseBusiness = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CourtCase>(connection, user);
                            {
                                // Tracks case ids already added so that several result rows for
                                // the same case produce a single entry. An id is recorded only
                                // after its case is added, so a repeated row for a case that was
                                // refused is loaded and checked again.
                                List<int> caseIds = new List<int>();
                                foreach (CaseSearchResult t in caseSearchResults)
                                {
                                    if (!caseIds.Contains(t.CaseId))
                                    {
                                        { CourtCase courtCase = courtCaseBusiness.LoadCase(t.CaseId, CaseDetailsTab.Parties);
                                        {
                                            if (courtCase != null)
                                            {
                                                // Cases without a case type code are allowed by
                                                // default; only coded cases are checked against the
                                                // user's e-file rights.
                                                bool hasAccess = true;

                                                if (!string.IsNullOrWhiteSpace(courtCase.CaseTypeCode))
                                                {
                                                    // The cast is valid because user was created as a
                                                    // CurrentUser at the start of this method.
                                                    hasAccess = ((CurrentUser)user).CanEFileForCaseType(courtCase.CaseTypeCode);
                                                }

                                                if (hasAccess)
                                                {
                                                    // The list is created lazily, so Case stays null
                                                    // when no result passes the access check.
                                                    if (getCaseListResponse.CaseListResponseMessage.Case == null)
                                                    {
                                                        getCaseListResponse.CaseListResponseMessage.Case = new List<object>();
                                                    }

                                                    ((List<object>)getCaseListResponse.CaseListResponseMessage.Case).Add(GetNiemCaseObject(courtCase));
                                                    // Recorded after the add so the dedupe set holds
                                                    // only cases actually returned.
                                                    caseIds.Add(t.CaseId);
                                                }
                                            }
                                        }}
                                    }
                                }

                                // Success is set once at least one CanEfile result existed, even
                                // if every one failed the access check. In that case the response
                                // carries "No Error" and no Case.
                                getCaseListResponse.CaseListResponseMessage.Error = EcfHelper.ErrorList("0", "No Error");
                            }}

                        }
                    }
                }

                //Log Response
                string rawResponse = string.Empty;
                using (MemoryStream stream = new MemoryStream())
                {
                    // CaseAugmentationType2 is passed as an extra type so the serializer can write
                    // the augmentation that GetNiemCaseObject attaches in its default branch.
                    XmlSerializer serializer = new XmlSerializer(typeof(GetCaseListResponse), new Type[] { typeof(CaseAugmentationType2) });
                    serializer.Serialize(stream, getCaseListResponse);
                    rawResponse = System.Text.Encoding.ASCII.GetString(stream.ToArray());

                }
                { EFileLogEntry log = new EFileLogEntry() { Action = "Search List Response", RawUrl = rawResponse.ToString() };
                {
                    // The full serialized response is logged after all case building, so it shows
                    // exactly what the caller receives.
                    EFileLog.WriteEntry(connection, user, log);
                }}
            }
            catch (Exception e)
            {
                { EFileLogEntry log = new EFileLogEntry() { Action = "Error", RawUrl = e.Message, Url = e.InnerException?.ToString(), UrlReferrer = e.StackTrace };
                {
                    // Message, inner exception and stack trace go into separate log fields so the
                    // error row can be read without the response.
                    EFileLog.WriteEntry(connection, user, log);
                }}
                // The error is returned inside the response, not thrown, so the caller always gets
                // a GetCaseListResponse.
                getCaseListResponse.CaseListResponseMessage.Error = EcfHelper.ErrorList("-9999", e.Message);
            }
            return getCaseListResponse;
        }

        #endregion

        /// <summary>
        /// Builds the summary case object used in case-list results. The docket ID is the case
        /// number, the tracking ID is the internal case id, the category is the court type code,
        /// the title is the case style, and the status list comes from GetCaseStatus. The concrete
        /// NIEM/ECF type is chosen from the category of the matching court type. Parties are not
        /// included here, unlike GetCase.
        /// </summary>
        private object GetNiemCaseObject(CourtCase courtCase)
        {
            //Final NIEM Object
            object niemCase = null;

            // A new CurrentUser supplies the court types list used to find the case's category.
            CurrentUser cUser = new CurrentUser();

            //GetCaseStatus
            List<StatusType> activityStatus = GetCaseStatus(courtCase, BusinessActions.GetConnection());
            // The court type comes from the current user's court types, not from the DAL list that
            // GetCase uses. So a case whose court type the user lacks finds no match here.
            CourtCaseCourtType courtTypes = cUser.CourtTypes.FirstOrDefault(x => x.CourtTypeId == courtCase.CourtTypeID);

            // The category is trimmed and lowercased so " Civil " and "civil" select the same
            // branch. An empty category goes to the default branch.
            string courtCategory = string.IsNullOrEmpty(courtTypes.Category) ? string.Empty : courtTypes.Category.Trim().ToLower();
            string CaseTypeText;
            // "Not Found" stands in for a missing case type code. It is used only by the default
            // branch below.
            if (!string.IsNullOrEmpty(courtCase.CaseTypeCode))
            {
                CaseTypeText = courtCase.CaseTypeCode.ToString();
            }
            else
            {
                CaseTypeText = "Not Found";
            }

            #region Court Selection

            // Six named categories each map to their own case type. "civil" and the default branch
            // build the same CivilCaseType, but only the default branch adds the ECF augmentation
            // carrying the case type text.
            switch (courtCategory)
            {
                case "appellate":
                    // Appellate cases use the Jxdm appellate type. The other branches use the ECF
                    // court-filing namespaces.
                    niemCase = new Niem.Domains.Jxdm.v40.AppellateCaseType
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
                    };
                    break;

                case "citation":
                    niemCase = new Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
                    };
                    break;

                case "domestic":
                    niemCase = new Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
                    };
                    break;

                case "criminal":
                    niemCase = new Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
                    };
                    break;

                case "juvenile":
                    niemCase = new Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
                    };
                    break;

                case "civil":
                    niemCase = new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
        };
                    break;

                default:
                    // Any unrecognized or empty category lands here. Beyond civil, it is the only
                    // branch that sets EcfCaseAugmentation, which is why GetCaseList registers
                    // CaseAugmentationType2 with its serializer.
                    niemCase = new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType //Default to civil
                    {
                        CaseDocketID = new List<Niem.Proxy.xsd.v20.String> { new Niem.Proxy.xsd.v20.String(courtCase.CaseNumber) },
                        CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>() { new Niem.Proxy.xsd.v20.String(courtCase.CaseId.ToString()) },
                        CaseCategoryText = NiemStringHelper<TextType>.ToList(courtCase.CourtTypeCode),
                        CaseTitleText = NiemStringHelper<TextType>.ToList(courtCase.CaseStyle),
                        ActivityStatus = activityStatus
                    };
                    ((Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType)niemCase).EcfCaseAugmentation = new CaseAugmentationType2
                    {
                        CaseTypeText = new TextType(CaseTypeText)
                    };
                    break;
            }
            #endregion

            // The return type is object because the concrete case type varies. Callers store it in
            // a List<object>.
            return niemCase;
        }

        #region Retrieve Single Case

        /// <summary>
        /// GetCase
        /// 
        /// Provides niem formatted details of a specific case (based on the specified case number
        /// </summary>
        /// <param name="getCaseRequest"></param>
        /// <returns></returns>
        public GetCaseResponse GetCase(GetCaseRequest getCaseRequest)
        {
            #region Initialization

            // GetCase logs the request, reads the case tracking ID, normalizes it to a formatted
            // case number, loads the case and returns a typed NIEM/ECF case. The case includes a
            // status list and participants named p1, p2 and so on. Every outcome is reported
            // through CaseResponseMessage.Error rather than by throwing.
            GetCaseResponse getCaseResponse = null;

            //Logging
            ConnectionInfo connection = BusinessActions.GetConnection();
            IUser user = new CurrentUser();

            EFileLogEntry logEntry = new EFileLogEntry() { Action = "Searching Case Number" };
            // Logged before the envelope is built, so even a request that cannot be read leaves a
            // trace.
            EFileLog.WriteEntry(connection, user, logEntry);

            //Initialize the response
            getCaseResponse = new GetCaseResponse
            {
                CaseResponseMessage = new CaseResponseMessageType
                {
                    SendingMDELocationID =
                              new IdentificationType(UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                    SendingMDEProfileCode =
                              "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                    CaseCourt = getCaseRequest?.CaseQueryMessage?.CaseCourt
                }
            };

            #endregion

            #region Log the request to request table && event logging

            // This try covers only the request logging. A serialization failure sets an error but
            // the lookup still runs. Later steps overwrite Error whenever they set one, so this
            // error survives only when the lookup ends without setting Error, as on the duplicate
            // path.
            try
            {
                string rawRequest = string.Empty;
                using (MemoryStream stream = new MemoryStream())
                {
                    XmlSerializer serializer = new XmlSerializer(typeof(GetCaseRequest));
                    serializer.Serialize(stream, getCaseRequest);
                    // As in GetCaseList, ASCII decoding turns any non-ASCII character into '?' in
                    // the log.
                    rawRequest = Encoding.ASCII.GetString(stream.ToArray());
                    logEntry = new EFileLogEntry() { Action = "Search XML", RawUrl = rawRequest.ToString() };
                    EFileLog.WriteEntry(connection, user, logEntry);
                }
            }
            catch (Exception rlog)
            {
                logEntry = new EFileLogEntry()
                {
                    Action = "Error",
                    RawUrl = rlog.Message,
                    Url = rlog.InnerException?.ToString(),
                    UrlReferrer = rlog.StackTrace
                };
                EFileLog.WriteEntry(connection, user, logEntry);

                getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", rlog.Message);
            }
            #endregion

            #region Get Tracking ID Reference

            // bIsUCN records whether the identifier came from CaseTrackingID.Value (true) or from
            // its Metadata (false). That choice decides how the number is formatted further down.
            string rawId = "";
            bool bIsUCN = false;
            string caseNumber = string.Empty;
            string caseYear = string.Empty;
            try
            {
                //this can either be the docket number, or more likely the UCN
                rawId = getCaseRequest.CaseQueryMessage.CaseTrackingID.Value;

                // A non-empty Value is taken as the identifier to format directly.
                bIsUCN = true;
                //if we didn't get anything, check the metadata, sometimes Ixrolia
                //passes the URI to the system here.
                if (string.IsNullOrEmpty(rawId))
                {
                    // When Value is empty the Metadata text is used instead. Everything after its
                    // first '=' is kept as caseYear only when at least two characters follow it:
                    // for "key=AB", equalPos is 3 and 4 < 5, so caseYear is "AB". For "key=A", 4 <
                    // 4 fails and caseYear stays empty.
                    rawId = getCaseRequest.CaseQueryMessage.CaseTrackingID.Metadata;
                    int equalPos = 0;
                    equalPos = rawId.IndexOf('=');
                    if (equalPos > 0)
                    {
                        if (equalPos + 1 < rawId.Length - 1)
                        {
                            caseYear = rawId.Substring(equalPos + 1);
                        }
                    }
                    // The whole Metadata string, not just the part after '=', goes to
                    // GetUCNfromRequestData. That method strips a leading "ucn=" itself and
                    // returns null when the county code does not match.
                    caseNumber = GetUCNfromRequestData(rawId);
                    bIsUCN = false;
                }
                else
                {
                    // The Value path passes the identifier through unchanged.
                    caseNumber = rawId;
                    bIsUCN = true;
                }


                logEntry = new EFileLogEntry() { Action = "CaseTrackingID", ActionResult = rawId.ToString() };
                EFileLog.WriteEntry(connection, user, logEntry);
                logEntry = new EFileLogEntry() { Action = "Case Number", ActionResult = caseNumber.ToString() };
                // Both the raw identifier and the derived case number are logged, so a failed
                // lookup shows which stage lost the number.
                EFileLog.WriteEntry(connection, user, logEntry);
                //We don't have a valid case tracking ID, exit out of performing a Case Lookup
                if (caseNumber == string.Empty)
                {
                    // An empty case number ends the lookup with an error, but the response is
                    // still serialized and logged below.
                    getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", "Case Tracking ID is required");
                }
                else
                {
                    { Benchmark.Business.CourtCase courtCaseBusiness = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CourtCase>(connection, user);
                    {
                        // Collects the configured CustomMappings entries whose To value appears in
                        // the case number, keyed by To with From as the value. When the section is
                        // missing the dictionary stays empty.
                        Dictionary<string, string> Mapping = new Dictionary<string, string>();

                        var section = ConfigurationManager.GetSection("CustomMappings") as MappingConfigSection;
                        if (section != null)
                        {
                            foreach (MappingElement element in section.Mappings)
                            {
                                if (caseNumber.Contains(element.To.ToString()))
                                {
                                    Mapping.Add(element.To.ToString(), element.From.ToString());
                                }
                            }
                        }
                        logEntry = new EFileLogEntry() { Action = "Search by..." };
                        EFileLog.WriteEntry(connection, user, logEntry);

                        // Identifiers from Value are formatted with both flags false. Metadata
                        // identifiers use both flags true on every attempt below.
                        if (bIsUCN)
                        {
                            caseNumber = courtCaseBusiness.GetFormattedCaseNumber(caseNumber, false, false);
                        }
                        else
                        {
                            // Metadata identifiers are tried in order: the text after '=' first,
                            // then the extracted case number, then the whole raw Metadata string.
                            // The last one runs only when the formatter answered "Duplicate".
                            // "Duplicate" is compared case-insensitively at each step.
                            string tempCase = null;
                            if (!string.IsNullOrEmpty(caseYear))
                            {
                                tempCase = courtCaseBusiness.GetFormattedCaseNumber(caseYear, true, true);
                            }
                            if (!string.IsNullOrEmpty(tempCase) && string.Compare(tempCase, "Duplicate", true) != 0)
                            {
                                caseNumber = tempCase;
                            }
                            else
                            {
                                //try the original system year...
                                caseNumber = courtCaseBusiness.GetFormattedCaseNumber(caseNumber, true, true);
                            }

                            // A second "Duplicate" falls back to formatting the untouched raw
                            // Metadata string as a last attempt.
                            if (string.Compare("Duplicate", caseNumber, true) == 0)
                            {
                                caseNumber = courtCaseBusiness.GetFormattedCaseNumber(rawId, true, true);
                            }
                        }
                        
                        // "Duplicate" from the formatter means no single case could be chosen.
                        // That outcome is only logged: no case and no error are added here.
                        if (string.Compare("Duplicate", caseNumber, true) == 0)
                        {

                            logEntry = new EFileLogEntry() { Action = "Duplicate", ActionResult = "Result was duplicate" };
                            EFileLog.WriteEntry(connection, user, logEntry);
                        }
                        else
                        {
                            
                            // The case is loaded by its formatted number. A null return means not
                            // found and is reported just below.
                            CourtCase response = courtCaseBusiness.LoadCase(caseNumber, null, true);

                            //if we have a valid search populate response

                            if (response != null)
                            {
                                // "Not Found" stands in for a missing case type code and becomes
                                // the case category text.
                                string CaseTypeText, Description;
                                if (!string.IsNullOrEmpty(response.CaseTypeCode))
                                {
                                    CaseTypeText = response.CaseTypeCode.ToString();
                                }
                                else
                                {
                                    CaseTypeText = "Not Found";
                                }

                                Description = response.CaseStyle;
                                // x holds the fields shared by every concrete case type. The
                                // switch below copies them into the chosen type, and x itself is
                                // never returned.
                                var x = new CaseType
                                {
                                    CaseTrackingID = GetExistingCaseTrackingId(response.CaseNumber, response.UniformCaseNumber),
                                    CaseCategoryText = NiemStringHelper<TextType>.ToList(CaseTypeText),
                                    CaseTitleText = NiemStringHelper<TextType>.ToList(Description)
                                };

                                CourtCaseCourtType type = null;
                                
                                // Court types come from the e-file DAL. type stays null when the
                                // list is empty or no entry matches the case's court type id.
                                CourtCaseCourtTypes f = BMCMS.DependencyInjection.DALFactory.GetEFileDAL().GetCourtTypes();
                                if (f != null && f.Count > 0)
                                {
                                    type = f.Where(courtType => courtType.CourtTypeId == response.CourtTypeID).FirstOrDefault();
                                }

                                // caseType keeps this starting value when no court type is found,
                                // because the switch runs only for a non-null type.
                                CaseTypeSelectionType caseType = CaseTypeSelectionType.Civil;

                                // Both augmentations are created once and shared by whichever
                                // branch is chosen. The Jxdm one carries only empty court and
                                // party lists; participants go into the ECF augmentation.
                                Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentation = new Niem.Domains.Jxdm.v40.CaseAugmentationType();

                                CaseAugmentationType itsCaseAugmentationType = new CaseAugmentationType();
                                caseAugmentation.CaseCourt = new List<Niem.Domains.Jxdm.v40.CourtType> { };
                                caseAugmentation.CaseInitiatingParty = new List<EntityType>();
                                caseAugmentation.CaseDefendantParty = new List<EntityType>();
                                caseAugmentation.CaseOtherEntity = new List<EntityType>();
                                itsCaseAugmentationType.CaseParticipant = new List<CaseParticipantType>();

                                // The status list is built through a separate data layer
                                // connection inside GetCaseStatus, using the same connection info.
                                x.ActivityStatus = GetCaseStatus(response, connection);

                                // Participant ids follow the party order of the loaded case: the
                                // first party is "p1", the second "p2", and so on.
                                int pIDs = 1;
                                foreach (CourtCaseParty bmParty in response.CaseParties)
                                {
                                    var id = "p" + pIDs;
                                    itsCaseAugmentationType.CaseParticipant.Add(ConvertParticipant(bmParty, id));
                                    pIDs++;
                                }

                                // Lowercased and trimmed so that category matching ignores case
                                // and surrounding spaces.
                                string courtCategory = string.IsNullOrEmpty(type?.Category) ? string.Empty : type.Category.Trim().ToLower();

                                // When no court type was found, Case is never set, yet
                                // CaseTypeSelection and the success status are still written
                                // below.
                                if (type != null)
                                {
                                    #region Court Selection

                                    switch (courtCategory)
                                    {
                                        // The appellate type gets neither augmentation, so the
                                        // participant list built above is not sent for appellate
                                        // cases.
                                        case "appellate":
                                            Niem.Domains.Jxdm.v40.AppellateCaseType appellateCaseType = new Niem.Domains.Jxdm.v40.AppellateCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            //does not have case augmentation type.

                                            caseType = CaseTypeSelectionType.appellate;
                                            getCaseResponse.CaseResponseMessage.Case = appellateCaseType;
                                            break;

                                        case "citation":
                                            Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType citationCaseType = new Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            caseType = CaseTypeSelectionType.citation;
                                            citationCaseType.CaseAugmentation = caseAugmentation;
                                            citationCaseType.EcfCaseAugmentation = itsCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = citationCaseType;
                                            break;

                                        case "domestic":
                                            Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType domesticCaseType = new Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            caseType = CaseTypeSelectionType.domestic;
                                            domesticCaseType.CaseAugmentation = caseAugmentation;
                                            domesticCaseType.EcfCaseAugmentation = itsCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = domesticCaseType;
                                            break;

                                        case "criminal":
                                            Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType criminalCaseType = new Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            caseType = CaseTypeSelectionType.criminal;
                                            criminalCaseType.CaseAugmentation = caseAugmentation;
                                            criminalCaseType.EcfCaseAugmentation = itsCaseAugmentationType;

                                            getCaseResponse.CaseResponseMessage.Case = criminalCaseType;
                                            break;

                                        case "juvenile":
                                            Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType juvenileCaseType = new Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            caseType = CaseTypeSelectionType.juvenile;
                                            juvenileCaseType.CaseAugmentation = caseAugmentation;
                                            juvenileCaseType.EcfCaseAugmentation = itsCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = juvenileCaseType;
                                            break;

                                        case "civil":
                                            Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType civilCaseType = new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            caseType = CaseTypeSelectionType.civil;
                                            civilCaseType.CaseAugmentation = caseAugmentation;
                                            civilCaseType.EcfCaseAugmentation = itsCaseAugmentationType;

                                            getCaseResponse.CaseResponseMessage.Case = civilCaseType;
                                            break;

                                        // Unknown or empty categories get the same civil shape,
                                        // with both augmentations, as the "civil" branch.
                                        default:
                                            Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType civilCaseType2 = new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType
                                            {
                                                CaseTrackingID = x.CaseTrackingID,
                                                CaseCategoryText = x.CaseCategoryText,
                                                CaseTitleText = x.CaseTitleText,
                                                ActivityStatus = x.ActivityStatus
                                            };
                                            caseType = CaseTypeSelectionType.civil;
                                            civilCaseType2.CaseAugmentation = caseAugmentation;
                                            civilCaseType2.EcfCaseAugmentation = itsCaseAugmentationType;

                                            getCaseResponse.CaseResponseMessage.Case = civilCaseType2; //Defaults to civil
                                            break;
                                    }
                                    #endregion
                                }

                                // CaseTypeSelection tells the receiver which concrete type Case
                                // holds; it must match the branch taken above.
                                getCaseResponse.CaseResponseMessage.CaseTypeSelection = caseType;

                                // Success is reported whenever a case was loaded, whichever branch
                                // was taken.
                                getCaseResponse.CaseResponseMessage.Error = EcfHelper.QuerySuccessfull();
                            }
                            else
                            {
                                // A null load result means the formatted number matched no case.
                                getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", "Invalid Case Number / Case Not Found");
                            }
                        }

                    }}
                }

                //Response from search 
                string rawResponse = string.Empty;
                using (MemoryStream stream = new MemoryStream())
                {
                    // Unlike GetCaseList, no extra types are registered here, because these case
                    // objects carry only the augmentation types declared on their classes.
                    XmlSerializer serializer = new XmlSerializer(typeof(GetCaseResponse));
                    serializer.Serialize(stream, getCaseResponse);
                    rawResponse = Encoding.ASCII.GetString(stream.ToArray());

                }
                logEntry = new EFileLogEntry() { Action = "Search Response", RawUrl = rawResponse.ToString() };
                EFileLog.WriteEntry(connection, user, logEntry);
            }
            catch (Exception e)
            {
                // The full exception text goes into Url, and the stack trace into UrlReferrer.
                logEntry = new EFileLogEntry() { Action = "Error", RawUrl = e.Message, Url = e.ToString(), UrlReferrer = e.StackTrace };
                EFileLog.WriteEntry(connection, user, logEntry);
                getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", e.Message);
            }
            // The envelope built at the start is always returned, carrying whichever Error was set
            // last.
            return getCaseResponse;

            #endregion
        }

        #endregion

        /// <summary>
        /// Creates the case.
        /// </summary>
        /// <param name="createCaseRequest">The create case request.</param>
        /// <returns></returns>
        public CreateCaseResponse CreateCase(CreateCaseRequest createCaseRequest)
        {
            return (null);
        }

        #region Process Received eFiling message from Court
        /// <summary>
        /// Processes the record filing request.
        /// </summary>
        /// <param name="recordFilingRequest">The record filing request.</param>
        public string RecordFiling(RecordFilingRequest recordFilingRequest)
        {
            // Stays empty, and is returned empty, when the request has no usable document
            // identification or its id is not a positive number.
            string outPut = string.Empty;

            try
            {
                ConnectionInfo connection = BusinessActions.GetConnection();

                // Each step of the chain down to the first identification id is checked before it
                // is indexed, so a missing part skips all work without an exception.
                if (recordFilingRequest != null
                    && recordFilingRequest.RecordFilingRequestMessage != null
                    && recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification != null
                    && recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification.Count > 0
                    && recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID != null
                    && recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID.Count > 0)
                {
                    string sOutputFile = null;
                    Int64 eFileID = -1;
                    // TryParse sets eFileID to 0 on failure, which overwrites the -1. Either way a
                    // non-numeric id fails the eFileID > 0 test below.
                    Int64.TryParse(recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID[0].ToString(), out eFileID);

                    if (eFileID > 0)
                    {
                        // The user is disposed at the end of this block, before the asynchronous
                        // handler is started.
                        using (CurrentUser user = new CurrentUser())
                        {
                            // The save folder comes from configuration. CreateDirectory below does
                            // nothing when the folder already exists.
                            string sFolderPath = BMCMS.Common.ConfigurationHelper.GetSetting("recordFilingFilesSaveFolder");

                            { EFileLogEntry log = new EFileLogEntry() { Action = "Saving XML File", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                            {
                                EFileLog.WriteEntry(connection, user, log);
                                try
                                {
                                    log.AddParam("RecordFilesSaveFolder", sFolderPath);
                                    EFileLog.WriteEntry(connection, user, log);
                                    System.IO.Directory.CreateDirectory(sFolderPath);

                                    // Records whether the folder exists after the create attempt.
                                    log.AddParam("Folder Exists", System.IO.Directory.Exists(sFolderPath));
                                    log.ActionResult = RecordResults.SUCCESS.ToString();
                                    EFileLog.UpdateEntry(connection, log);
                                }
                                catch (System.Exception e)
                                {
                                    // A folder failure is only logged; the method still goes on to
                                    // write the file.
                                    log.ActionResult = RecordResults.ERROR.ToString();
                                    log.ErrorInfo = e.ToString();
                                    EFileLog.UpdateEntry(connection, log);
                                }
                            }}



                            { EFileLogEntry log = new EFileLogEntry() { Action = "Saving XML File", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                            {
                                // The file is named after the e-file id, so id 1234 gives
                                // "1234.xml" in the save folder. An existing file with that name
                                // is deleted first, so a resent filing replaces the earlier copy.
                                sOutputFile = System.IO.Path.Combine(sFolderPath, eFileID.ToString() + ".xml");
                                if (File.Exists(sOutputFile))
                                {
                                    File.Delete(sOutputFile);
                                }
                                log.AddParam("XML FileName", sOutputFile);
                                EFileLog.WriteEntry(connection, user, log);

                                // The writer is created outside the inner try, so a failure to
                                // open the file reaches the outer catch and is rethrown wrapped.
                                using (System.Xml.XmlWriter xmlWriter = XmlWriter.Create(sOutputFile))
                                {
                                    try
                                    {
                                        XmlSerializer serializer = new XmlSerializer(typeof(RecordFilingRequest));
                                        serializer.Serialize(xmlWriter, recordFilingRequest);
                                        // The returned text is a 14-digit local timestamp, an
                                        // underscore and the e-file id. It is set only after
                                        // serialization succeeds.
                                        outPut = DateTime.Now.ToString("yyyyMMddHHmmss") + "_" + eFileID.ToString();

                                        // Under the "Folder Exists" key this records whether the
                                        // output file now exists.
                                        log.AddParam("Folder Exists", File.Exists(sOutputFile));
                                        log.ActionResult = RecordResults.SUCCESS.ToString();
                                        EFileLog.UpdateEntry(connection, log);
                                    }
                                    catch (System.Exception e)
                                    {
                                        // A serialization failure is logged and leaves outPut
                                        // empty, but processing still continues to the
                                        // asynchronous handler.
                                        log.ActionResult = RecordResults.ERROR.ToString();
                                        log.ErrorInfo = e.ToString();
                                        EFileLog.UpdateEntry(connection, log);
                                    }
                                }
                            }}
                            sFolderPath = null;
                        }

                        // The handler receives the file path and id even if writing the file
                        // failed, and it processes the in-memory request directly.
                        IxroliaRecordFilingAsynchorusThreadHandler asyncThreadHandler = new IxroliaRecordFilingAsynchorusThreadHandler(sOutputFile, eFileID);
                        asyncThreadHandler.ProcessRecordFilingRequest(recordFilingRequest);
                        recordFilingRequest = null;
                    }
                }
            }
            catch (Exception e)
            {
                // Unlike the query methods, a failure here is thrown to the caller, wrapped with
                // the original exception as its inner exception.
                throw new Exception("CMS Interface Layer Exception Record Filing ", e);
            }
            return (outPut);
        }

        #endregion

        #region Helper Methods

        /// <summary>
        /// Builds case management connection info from app settings. A missing ConnectionString
        /// becomes an empty string, and CommandTimeout is 300 unless a setting overrides it.
        /// </summary>
        public static ConnectionInfo GetConnection()
        {
            string ConnectionString = FENRIZA.AppServices.AppSetting.AsString("ConnectionString") ?? "";
            string SettingsGroup = FENRIZA.AppServices.AppSetting.AsString("SettingsGroup");
            Int32 CommandTimeout = 300;
            if (FENRIZA.AppServices.AppSetting.Exists("CommandTimeout"))
            {
                CommandTimeout = FENRIZA.AppServices.AppSetting.AsInt("CommandTimeout");
            }
            ConnectionInfo connection = new ConnectionInfo
            {
                ConnectionString = ConnectionString,
                ConnectionType = ConnectionType.CaseManagement,
                DatabaseType = DatabaseType.SLEFM,
                SettingsGroup = SettingsGroup,
                CommandTimeout = CommandTimeout,
            };

            return (connection);
        }
        /// <summary>
        /// Takes the case number from a tracking string when its leading digits match the
        /// configured county code. An optional "ucn=" prefix is stripped first. The number ends at
        /// the first '%', or at a fixed length when no '%' is present. It returns null for strings
        /// shorter than two characters or whose county digits do not match.
        /// </summary>
        private static string GetUCNfromRequestData(string caseTrackingId)
        {
            string result = null;

            if (caseTrackingId.Length >= 2)
            {
                int countyId = 0;
                bool bFound = false;
                // Get County ID
                ISettings settings = BMCMS.DependencyInjection.DALFactory.GetSettingsDAL();
                int cID = 0;
                // A county code that does not parse leaves cID at 0. Every comparison below
                // requires cID > 0, so the result is then null.
                int.TryParse(settings.GetSettingValue("CountyCode").ToString(), out cID);


                // Only a lowercase "ucn=" prefix is stripped, and only when text follows the '='.
                if (caseTrackingId.StartsWith("ucn="))
                {
                    int equalPos = 0;
                    equalPos = caseTrackingId.IndexOf("=");
                    if (equalPos > 0)
                    {
                        if (equalPos + 1 < caseTrackingId.Length)
                        {
                            caseTrackingId = caseTrackingId.Substring(equalPos + 1);
                        }
                    }
                }

                // The first two characters are tried as the county id. Non-digits parse to 0 and
                // cannot match.
                int.TryParse(caseTrackingId.Substring(0, 2), out countyId);
                int pos = 0;
                pos = caseTrackingId.IndexOf("%");

                // A '%' at index 0, or no '%' at all, goes to the fixed-length branch. Example
                // with county code 5: "ucn=05ABC%20x" becomes "05ABC%20x", "05" parses to 5, '%'
                // sits at index 5, and the result is "05ABC".
                if (pos > 0 && pos <= caseTrackingId.Length)
                {
                    if (cID > 0 &&
                        countyId > 0
                        && cID == countyId)
                    {
                        result = caseTrackingId.Substring(0, pos);
                        bFound = true;
                    }
                    // Three-digit county codes are tried when the two-digit test fails. For county
                    // code 105 the prefix "10" fails, then "105" matches.
                    if (!bFound && caseTrackingId.Length >= 3)
                    {
                        countyId = 0;
                        int.TryParse(caseTrackingId.Substring(0, 3), out countyId);

                        if (cID > 0 && countyId > 0 && cID == countyId)
                        {
                            result = caseTrackingId.Substring(0, pos);
                            bFound = true;
                        }
                    }
                }
                else
                {
                    if (cID > 0 &&
                        countyId > 0
                        && cID == countyId)
                    {
                        // Without a '%', a two-digit county match keeps the first 14 characters
                        // and a three-digit match keeps the first 15.
                        result = caseTrackingId.Substring(0, 14);
                        bFound = true;
                    }
                    if (!bFound && caseTrackingId.Length >= 3)
                    {
                        countyId = 0;
                        int.TryParse(caseTrackingId.Substring(0, 3), out countyId);

                        if (cID > 0 && countyId > 0 && cID == countyId)
                        {
                            result = caseTrackingId.Substring(0, 15);
                            bFound = true;
                        }
                    }
                }


            }
            return result;
        }

        /// <summary>
        /// Builds the case status list, noting a consolidation or transfer to another case
        /// </summary>
        /// <param name="courtCase"></param>
        /// <param name="connection"></param>
        /// <returns></returns>
        private static List<StatusType> GetCaseStatus(CourtCase courtCase, ConnectionInfo connection)
        {
            List<StatusType> caseStatus = new List<StatusType>();

            StatusType newStatus = new StatusType();
            newStatus.StatusText = new List<TextType>();
            newStatus.StatusDescriptionText = new List<TextType>();
            newStatus.StatusDate = new List<DateType>();

            string status = courtCase.CaseStatus;
            #region Transfer
            // A data layer is opened per call, and GetCaseList calls this once per listed case.
            using (FENRIZA.Court.Business.cGlobal global = new FENRIZA.Court.Business.cGlobal())
            {
                // The chained assignment sets both global.DataLayer and dl to the same instance,
                // so the using statement disposes the data layer that global uses.
                using (FENRIZA.Court.Business.CourtDataLayer dl = global.DataLayer
                    = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                {
                    // Settings for the connection's settings group are loaded before any case is
                    // read.
                    global.Load(connection.SettingsGroup, false);


                    using (FENRIZA.Court.Business.cCase _case = new FENRIZA.Court.Business.cCase(global.DataLayer.DataBase, global))
                    {
                        _case.Load(courtCase.CaseId);
                        // A CaseID of 0 after Load means the case was not found, and the stored
                        // status text is kept.
                        if (_case.CaseID > 0)
                        {
                            int mergeTransferID = 0;
                            string mergeTransferType = string.Empty;
                            // Consolidation is checked before transfer, so a case with both
                            // reports only its consolidation target.
                            if (_case.ConsolidatedToCaseID > 0)
                            {
                                mergeTransferID = _case.ConsolidatedToCaseID;
                                mergeTransferType = "CONSOLIDATED";
                            }
                            else if (_case.TransferredToCaseID > 0)
                            {
                                mergeTransferID = _case.TransferredToCaseID;
                                mergeTransferType = "TRANSFERRED";
                            }

                            if (mergeTransferID > 0)
                            {
                                using (FENRIZA.Court.Business.cCase _mergedcase = new FENRIZA.Court.Business.cCase(global.DataLayer.DataBase, global))
                                {
                                    string mergedCaseNumber = "UNKNOWN";
                                    _mergedcase.Load(mergeTransferID);
                                    if (_mergedcase.CaseID > 0)
                                    {
                                        mergedCaseNumber = _mergedcase.CaseNumber;
                                    }
                                    // For example, a transfer to case number "X1" gives
                                    // "TRANSFERRED TO CASE: X1". A target that cannot be loaded
                                    // gives "... TO CASE: UNKNOWN".
                                    status = string.Format("{0} TO CASE: {1}", mergeTransferType, mergedCaseNumber);
                                }
                            }
                        }
                    }
                }
            }
            #endregion

            // The same TextType instance is added to both the status text and the description
            // lists.
            var textType = new TextType(status);
            newStatus.StatusText.Add(textType);
            newStatus.StatusDescriptionText.Add(textType);
            var dateType = new DateType(courtCase.StatusDate);
            newStatus.StatusDate.Add(dateType);
            
            caseStatus.Add(newStatus);
            return (caseStatus);
        }

        /// <summary>
        /// Builds a plain NIEM entity with the stored party name as its full name. No security
        /// masking and no contact data are applied here, unlike ConvertPartyAugmented.
        /// </summary>
        public static EntityType ConvertPary(Benchmark.Core.CourtCaseParty bmParty)
        {
            //Person Name Type
            PersonNameTextType partyName = new PersonNameTextType(bmParty.PartyName);
            PersonNameType personName = new PersonNameType { PersonFullName = new List<PersonNameTextType> { partyName } };

            Niem.NiemCore.v20.PersonType personData = new Niem.NiemCore.v20.PersonType { PersonName = new List<PersonNameType> { personName } };
            return new EntityType(personData);
        }
        /// <summary>
        /// Builds the ECF person for one participant. The name is masked by the party's security
        /// level, depending on what the configured e-file service party may view, and address,
        /// phone and email are blanked for restricted levels.
        /// </summary>
        public static Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType ConvertPartyAugmented(Benchmark.Core.CourtCaseParty bmParty, string id)
        {
            string partyName = bmParty.PartyName;

            #region Show Name Empty or Real

            using (FENRIZA.Court.Business.cGlobal global = new FENRIZA.Court.Business.cGlobal())
            {
                // Each call opens its own connection and data layer, so GetCase makes one of these
                // round trips per party.
                ConnectionInfo connection = BusinessActions.GetConnection();
                using (FENRIZA.Court.Business.CourtDataLayer dl = global.DataLayer
                    = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                {
                    global.Load(connection.SettingsGroup, false);
                    global.Settings.Load(connection.SettingsGroup);

                    int partyid = 0;
                    partyid = global.Settings.eFileServicePartyID;
                    // With no service party configured, the switch is skipped and the stored name
                    // is sent for every security level.
                    if (partyid > 0)
                    {
                        using (FENRIZA.Court.Business.cParty party = new FENRIZA.Court.Business.cParty(global.DataLayer.DataBase, global))
                        {
                            party.Load(partyid);
                            if (party != null)
                            {
                                // For sealed, expunged and confidential parties the name is
                                // replaced by a fixed word unless the service party holds the
                                // matching view right.
                                switch (bmParty.PartySecurity)
                                {
                                    case (int)global::CourtConstants.CaseSecurity.Sealed:
                                        if (!party.Rights.CanAccess("AllowViewSealedParty"))
                                        {
                                            partyName = "SEALED";
                                        }
                                        break;
                                    case (int)global::CourtConstants.CaseSecurity.Expunged:
                                        if (!party.Rights.CanAccess("AllowViewExpungedParty"))
                                        {
                                            partyName = "EXPUNGED";
                                        }
                                        break;
                                    case (int)global::CourtConstants.CaseSecurity.HideFromWeb:
                                        break;
                                    case (int)global::CourtConstants.CaseSecurity.Confidential:
                                        if (!party.Rights.CanAccess("AllowViewConfidentialParty"))
                                        {
                                            partyName = "CONFIDENTIAL";
                                        }
                                        break;
                                    default:
                                        break;
                                }
                            }
                        }
                    }
                }
            }
            #endregion

            // Only the participant id and the possibly masked name are passed; the remaining
            // string arguments are empty.
            Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType personData = new Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType(id, "", partyName, "", "", "", "");

            Oasis.LegalXml.CourtFiling.v40.Ecf.PersonAugmentationType personExtended = new Oasis.LegalXml.CourtFiling.v40.Ecf.PersonAugmentationType();
            // Address, phone and email are blanked for sealed, expunged and confidential parties
            // whatever the service party's rights are. The name above is masked only when that party
            // lacks the matching right. HideFromWeb is in neither rule, so its name and contact data
            // always go out as stored.
            List<int> Restricted = new List<int>() { (int)global::CourtConstants.CaseSecurity.Sealed, (int)global::CourtConstants.CaseSecurity.Expunged, (int)global::CourtConstants.CaseSecurity.Confidential };
            // For example, a sealed party gets empty address lines, city, state, zip, phone and
            // email, even when its name was shown.
            string address1 = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.Address1;
            string address2 = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.Address2;
            string city = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.City;
            string state = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.State;
            string zip = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.Zip;
            string phone = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.PhoneNumber;
            string email = (Restricted.Contains(bmParty.PartySecurity)) ? "" : bmParty.EMailAddress;
            // A single contact entry is always attached, even when every field is empty.
            ContactInformationType contactInfo = new ContactInformationType(address1, address2, city, state, zip, phone, "", email);
            personExtended.ContactInformation = new List<ContactInformationType>();
            personExtended.ContactInformation.Add(contactInfo);

            personData.PersonAugmentation = personExtended;

            return (personData);
        }
        /// <summary>
        /// Wraps the augmented person as a case participant. The representation type is the same
        /// value that GetSearchNameFromGetCaseListRequest reads as a person, and the role code is
        /// the party description in upper case.
        /// </summary>
        public static CaseParticipantType ConvertParticipant(Benchmark.Core.CourtCaseParty bmParty, string id)
        {
            Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType result = new Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType();
            result.EntityRepresentationType = EntityRepresentationTpes.Item4;

            result.EntityRepresentation = ConvertPartyAugmented(bmParty, id);

            result.CaseParticipantRoleCode = new TextType();
            result.CaseParticipantRoleCode.Value = bmParty.PartyDescription.ToString().ToUpper();

            return (result);
        }

        /// <summary>
        /// Returns the clerk case number with no Id, followed by the uniform case number tagged
        /// with Id "ucn". SendEFileBack builds tracking IDs in the same order and shape.
        /// </summary>
        private static List<String> GetExistingCaseTrackingId(string clerkCaseNumber, string uniformCaseNumber)
        {

            return new List<String>()
            {
                new String()
                {
                    Value = clerkCaseNumber
                },
                new String()
                {
                    Id = "ucn",
                    Value = uniformCaseNumber
                }
            };
        }
        #endregion
        /// <summary>
        /// Fetches the e-files waiting to be sent back and logs how many were found. Any exception
        /// is logged and turned into a null return.
        /// </summary>
        public  Benchmark.Core.eFiles GetEFilesToSendBack()
        {
            ConnectionInfo connection = BusinessActions.GetConnection();
            IUser user = new CurrentUser();
            EFileLogEntry log = new EFileLogEntry() { Action = "GetEFilesToSendBack", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
            EFileLog.WriteEntry(connection, user, log);

            eFiles eFiles = null;
            try
            {
                { EFile eFile = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.EFile>(connection, user);
                {
                    eFiles = eFile.GetEFilesToSendBack();
                }}

                // If the business call returns null, Count() throws and the catch returns null.
                log.AddParam("Number of files to send back found:", eFiles.Count().ToString());
                log.ActionResult = RecordResults.SUCCESS.ToString();
                EFileLog.UpdateEntry(connection, log);
                return eFiles;
            }
            catch (Exception e)
            {
                log.ActionResult = RecordResults.ERROR.ToString();
                log.ErrorInfo = e.ToString();
                EFileLog.UpdateEntry(connection, log);
                return null;
            }
        }
        /// <summary>
        /// Rebuilds the filing from the stored received XML. It replaces the case tracking IDs with
        /// the docket number and UCN, stamps docket IDs on accepted documents from efile.Documents
        /// in order, and sends a docketing callback. After a notify attempt that completes or
        /// fails, it completes the e-file. It returns the service's result code, or an empty string
        /// when notifying or anything else fails.
        /// </summary>
        public  string SendEFileBack(Benchmark.Core.eFile efile, string configFile)
        {
            ConnectionInfo connection = BusinessActions.GetConnection();
            IUser user = new CurrentUser();
            EFileLogEntry log = new EFileLogEntry() { Action = "SendEFileBack", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
            EFileLog.WriteEntry(connection, user, log);

            try
            {
                log.AddParam("SendBack eFileID", efile.EFileId.ToString());
                EFileLog.WriteEntry(connection, user, log);

                RecordFilingRequest recordFilingRequest = new RecordFilingRequest();
                // The request is rebuilt from the XML saved when it arrived. Malformed XML throws
                // into the outer catch, which returns "" without completing the e-file.
                using (XmlReader reader = XmlReader.Create(new System.IO.StringReader(efile.ReceivedXML)))
                {
                    XmlSerializer serializer = new XmlSerializer(typeof(RecordFilingRequest));
                    recordFilingRequest = (RecordFilingRequest)serializer.Deserialize(reader);
                }

                // Case is read through the common NIEM case type, so its tracking IDs can be
                // replaced whatever concrete type was received.
                var requestCivilCase = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case as Niem.NiemCore.v20.CaseType;
                var caseTypeSelection = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.CaseTypeSelection;
                var recordDocketingMessage = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage;

                string ucn = string.Empty;
                // The UCN is read from the case management system by the e-file's case id; a
                // missing case leaves whatever Load puts in UniformCaseNumber.
                using (FENRIZA.Court.Business.cGlobal global = new FENRIZA.Court.Business.cGlobal())
                {
                    using (FENRIZA.Court.Business.CourtDataLayer dl = global.DataLayer
                        = new FENRIZA.Court.Business.CourtDataLayer(true, connection.ConnectionString, true))
                    {
                        global.Load(connection.SettingsGroup, false);
                        global.Settings.Load(connection.SettingsGroup);

                        using (FENRIZA.Court.Business.cCase _case = new FENRIZA.Court.Business.cCase(global.DataLayer.DataBase, global))
                        {
                            _case.Load(efile.CaseId);
                            ucn = _case.UniformCaseNumber;
                        }

                    }
                }

                // Any tracking IDs sent by the filer are discarded and replaced by the docket
                // number followed by the UCN tagged "ucn".
                requestCivilCase.CaseTrackingID = new List<String>();
                String tempDocNumber = new String(efile.CaseNumber);
                String tempUcn = new String(ucn);

                tempUcn.Id = "ucn";

                
                requestCivilCase.CaseTrackingID.Add(tempDocNumber);
                requestCivilCase.CaseTrackingID.Add(tempUcn);

                // docID indexes efile.Documents. Index 0 is reserved for the lead document even
                // when the lead is not accepted, so the first connected document always maps to
                // index 1. With three documents stored, an accepted lead takes [0] and two
                // accepted connected documents take [1] and [2]; a third gets no docket ID.
                int docID = 0;
                if (recordDocketingMessage.ReviewedLeadDocument != null && recordDocketingMessage.ReviewedLeadDocument.IsDocumentAccepted)
                {
                    // The content comes from the core filing message's attachment when the
                    // document is attached by reference, otherwise from its inline image. It is
                    // used only to check that the document is not empty.
                    byte[] documentContents = recordDocketingMessage.ReviewedLeadDocument.IsDocumentAttachedByReference
                            ? EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, recordDocketingMessage.ReviewedLeadDocument.ParentDocumentId)
                            : recordDocketingMessage.ReviewedLeadDocument.DocumentImage;


                    if (documentContents != null && documentContents.Length > 0)
                    {
                        if (efile.Documents != null && efile.Documents.Count > 0)
                        {
                            string bm = efile.Documents[docID].EfileDocumentID.ToString();
                            recordDocketingMessage.ReviewedLeadDocument.DocumentDocketID = new IdentificationType(bm);
                            documentContents = null;
                        }
                    }
                }
                // Connected documents that are not accepted, or have no content, are skipped
                // without using up an index.
                if (recordDocketingMessage.ReviewedConnectedDocument != null
                    && recordDocketingMessage.ReviewedConnectedDocument.Count > 0)
                {
                    foreach (ReviewedDocumentType document in recordDocketingMessage.ReviewedConnectedDocument)
                    {
                        if (document != null && document.IsDocumentAccepted)
                        {
                            byte[] documentContents = document.IsDocumentAttachedByReference
                                    ? EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage, document.ParentDocumentId)
                                    : document.DocumentImage;


                            if (documentContents != null && documentContents.Length > 0)
                            {
                                if (efile.Documents != null && efile.Documents.Count > (docID + 1))
                                {
                                    docID++;
                                    string efileDocumentId = efile.Documents[docID].EfileDocumentID.ToString();
                                    document.DocumentDocketID = new IdentificationType(efileDocumentId);
                                    documentContents = null;
                                }
                            }
                        }
                    }
                }

                // Identification, post, received and cut-off dates and submitter are copied from
                // the received request. The filed date is now, the status is "F"/"Filed", and the
                // reviewed documents carry the docket IDs set above.
                Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingCallbackMessageType requestCallback = new Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingCallbackMessageType
                {
                    DocumentFiledDate = new List<DateType>() { new DateType(DateTime.Now) },
                    DocumentIdentification = recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification,
                    DocumentPostDate = recordFilingRequest.RecordFilingRequestMessage.DocumentPostDate,
                    DocumentReceivedDate = recordFilingRequest.RecordFilingRequestMessage.DocumentReceivedDate,
                    DocumentInformationCutOffDate = recordFilingRequest.RecordFilingRequestMessage.DocumentInformationCutOffDate,
                    DocumentSubmitter = recordFilingRequest.RecordFilingRequestMessage.DocumentSubmitter,

                    // Case
                    SendingMDELocationID = new IdentificationType("COURT RECORD MDE"),
                    SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                    FilingStatus = new FilingStatusType { FilingStatusCode = "F", StatusDescriptionText = NiemStringHelper<TextType>.ToList("Filed") },
                    ReviewedLeadDocument = recordDocketingMessage.ReviewedLeadDocument,
                    ReviewedConnectedDocument = recordDocketingMessage.ReviewedConnectedDocument,

                    Case = requestCivilCase,
                    CaseTypeSelection = caseTypeSelection,
                };

                // Call Court
                string result = "";
                // exception records a failed notify so the success fields are set only when the
                // call returned.
                bool exception = false;

                 try
                 {
                     BMCMS.DomainOnjects.FilingReviewServiceAccess filingReviewServiceAccess = new BMCMS.DomainOnjects.FilingReviewServiceAccess();
                     // The config file argument is passed straight to the service access object.
                     result = filingReviewServiceAccess.NotifyDocketingComplete(requestCallback, configFile);
                 }
                 catch(Exception e)
                 {
                     // The failure text is stored on the e-file so that CompleteEFile below saves
                     // it.
                     efile.SentBackResponseError = e.ToString();
                     EFileLogEntry log2 = new EFileLogEntry() { Action = "SendEFileBack", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                     EFileLog.WriteEntry(connection, user, log2);
                     exception = true;
                 }

                // SentXML, SentBackDate and SentBackResponseCode are set only when the notify call
                // returned without throwing.
                if (!exception)
                {


                    string xml = string.Empty;

                    // The callback is serialized to a string only to store it as the sent XML.
                    using (StringWriter stream = new StringWriter())
                    {
                        XmlSerializer serializer = new XmlSerializer(typeof(Oasis.LegalXml.CourtFiling.v40.Docketing.RecordDocketingCallbackMessageType));
                        serializer.Serialize(stream, requestCallback);
                        xml = stream.ToString();
                        
                    }
                    efile.SentXML = xml;
                    efile.SentBackDate = DateTime.Now;
                    efile.SentBackResponseCode = result;
                    log.AddParam("Send Back eFile SUCCESS :", efile.EFileId.ToString());
                    log.ActionResult = RecordResults.SUCCESS.ToString();

                    EFileLog.UpdateEntry(connection, log);

                }
                { EFile eFileBusiness = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.EFile>(connection, user);
                {
                    // CompleteEFile runs whether or not the notify call succeeded. After a failure
                    // the e-file carries SentBackResponseError instead of the success fields.
                    eFileBusiness.CompleteEFile(efile);
                }}
                // After a failed notify the result is still its initial empty string.
                return result;
            }
            catch (Exception e)
            {

                log.ActionResult = RecordResults.ERROR.ToString();
                log.ErrorInfo = e.ToString();
                EFileLog.UpdateEntry(connection, log);
                // Any failure before the notify call, such as reading the stored XML or loading
                // the case, is logged and returned as an empty string, and the e-file is not
                // completed.
                return "";
            }
        }
    }
}
