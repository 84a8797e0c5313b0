/*
 * Serves case-management requests for an electronic court-filing service: case searches by
 * tracking ID, recording an incoming filing, and returning docketing callbacks for recorded
 * e-files. Each request method builds its database settings with GetConnection, creates a
 * CurrentUser, and writes EFileLog entries around its steps. GetCaseList and GetCase resolve the
 * requested number, load cases through the business CourtCase service, and filter them with
 * CanServiceUserViewCase. They fill their responses through GetExistingCaseTrackingId,
 * GetCaseStatus and the participant converters. RecordFiling saves the request as XML and passes
 * it on, while GetEFilesToSendBack and SendEFileBack rebuild a callback from each e-file's stored
 * XML. Most failures become error lists or empty results instead of exceptions.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Serialization;
using BMCMS.Common;
using BMCMS.DependencyInjection;
using BMCMS.DomainOnjects;
using Benchmark.Business;
using Benchmark.Core.Enums;
using Benchmark.Core;
using Oasis.LegalXml.CourtFiling.v40.CaseListResponse;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.CreateCaseResponse;
using Oasis.LegalXml.CourtFiling.v40.Criminal;
using Oasis.LegalXml.CourtFiling.v40.Docketing;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Niem.NiemCore.v20;
using IdentificationType = Niem.NiemCore.v20.IdentificationType;
using CourtCase = Benchmark.Core.CourtCase;
using FENRIZA.SharedRemoting;
using FENRIZA.Court.Business;
using FENRIZA.AppServices;

namespace BMCMS
{
    public partial class BusinessActions : IBusinessActions
    {
        public BusinessActions()
        {
        }

        public BusinessActions(string connectionString)
        {
        }

        /// <summary>
        /// Reads ConnectionString (empty when unset), SettingsGroup (which may stay null) and
        /// CommandTimeout from app settings. The timeout is 300 unless the CommandTimeout key
        /// exists, in which case its integer value is used as is. A new ConnectionInfo is built on
        /// every call, and the request methods and static helpers below each call this rather than
        /// sharing one instance.
        /// </summary>
        public static ConnectionInfo GetConnection()
        {
            string connectionString = AppSetting.AsString("ConnectionString") ?? "";
            string settingsGroup = AppSetting.AsString("SettingsGroup");
            int commandTimeout = 300;
            if (AppSetting.Exists("CommandTimeout"))
            {
                commandTimeout = AppSetting.AsInt("CommandTimeout");
            }

            ConnectionInfo connection = new ConnectionInfo()
            {
                ConnectionString = connectionString,

                ConnectionType = ConnectionType.UseConnectionString,
                DatabaseType = DatabaseType.SQLServer,

                SettingsGroup = settingsGroup,
                CommandTimeout = commandTimeout
            };

            return connection;
        }

        #region GetCaseList

        /// <summary>
        /// Answers a case-list query. It takes the last CaseTrackingID tagged Id "ucn" from the
        /// request and turns it into a clerk case number with GetUCNfromRequestData. It then asks
        /// the CourtCase service for matching case IDs and adds one CaseType for each case the
        /// service user may view. The response is created first inside the try so that the catch
        /// can attach an error list to it, and the serialized request and response are logged as
        /// text.
        /// </summary>
        public GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest)
        {
            GetCaseListResponse getCaseListResponse = null;
            ConnectionInfo connection = GetConnection();

            IUser user = new CurrentUser();

            { EFileLogEntry e = new EFileLogEntry { Action = "Get list of possible cases..." };
            {
                EFileLog.WriteEntry(connection, user, e);
            }}

            try
            {
                // The response header echoes the request's CaseCourt; the null-conditional chain
                // leaves it null for a missing request or query message instead of throwing at
                // this point.
                getCaseListResponse = new GetCaseListResponse
                {
                    CaseListResponseMessage = new CaseListResponseMessageType()
                    {
                        SendingMDELocationID = new Niem.NiemCore.v20.IdentificationType(UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                        SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                        CaseCourt = getCaseListRequest?.CaseListQueryMessage?.CaseCourt
                    }
                };

            
                string searchXML = string.Empty;

                // The request is serialized only so it can be logged. XmlSerializer writes UTF-8
                // bytes, and Encoding.ASCII turns every byte above 127 into '?', so non-ASCII
                // characters show up as question marks in the logged text.
                using (MemoryStream stream = new MemoryStream())
                {
                    XmlSerializer xmlSerializer = new XmlSerializer(typeof(GetCaseListRequest));
                    xmlSerializer.Serialize(stream, getCaseListRequest);
                    searchXML = Encoding.ASCII.GetString(stream.ToArray());

                    { EFileLogEntry e = new EFileLogEntry { Action = "Search XML", RawUrl = searchXML.ToString() };
                    {
                        EFileLog.WriteEntry(connection, user, e);
                    }}
                }

                string caseNumber = string.Empty;

                EFileLogEntry a = new EFileLogEntry { Action = "listCaseTrackingId" };
                EFileLog.WriteEntry(connection, user, a);

                string ucn = string.Empty;
                // Scans every queried case and each of its tracking IDs; only entries whose Id is
                // exactly "ucn" count, and a later match overwrites an earlier one. Example:
                // tracking IDs [{Value "A"}, {Id "ucn", Value "ucn=B"}] leave ucn = "ucn=B". A
                // missing CaseListQueryMessage or CaseListQueryCase throws here and lands in the
                // catch.
                foreach (Niem.NiemCore.v20.CaseType caseType in getCaseListRequest.CaseListQueryMessage.CaseListQueryCase)
                {
                    foreach (Niem.Proxy.xsd.v20.String proxyString in caseType.CaseTrackingID)
                    {
                        if (proxyString.Id == "ucn")
                        {
                            ucn = proxyString.Value ?? string.Empty;
                        }
                    }
                }

                EFileLogEntry b = new EFileLogEntry { Action = "ucn = " + ucn }; 
                
                EFileLog.WriteEntry(connection, user, b);

                caseNumber = ucn;
                // This overwrites the raw value assigned on the line above. GetUCNfromRequestData
                // returns null when it cannot match the county code, so ToString on the next line
                // would throw, and the catch block would report that exception message; an empty
                // ucn (an empty element arrives with a null Value, read as empty above) stays
                // empty and gets the answer below.
                caseNumber = GetUCNfromRequestData(ucn);

                EFileLogEntry c = new EFileLogEntry { Action = "Case Number", ActionResult = caseNumber.ToString() };
                EFileLog.WriteEntry(connection, user, c);

                // An empty ucn reaches this branch. A null case number has already failed on the
                // logging line above.
                if (caseNumber == string.Empty)
                {
                    // On this path no CourtCase service is requested, and Case stays null on the
                    // response.
                    getCaseListResponse.CaseListResponseMessage.Error = EcfHelper.ErrorList("-9999", "Case Tracking ID is required");
                }
                else
                {
                    List<string> caseIDResults = new List<string>();
                    { Benchmark.Business.CourtCase oCourtCase = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CourtCase>(connection, user);
                    {
                        int count = 0;
                        // GetCaseIDList returns case IDs as strings; a null result is logged as a
                        // count of 0.
                        caseIDResults = oCourtCase.GetCaseIDList(caseNumber,true);
                        if (caseIDResults != null)
                            count = caseIDResults.Count;

                        EFileLogEntry d = new EFileLogEntry { Action = "Get List of Cases" };
                        d.AddParam("Count", count); EFileLog.WriteEntry(connection, user, d);

                        // Case is created as an empty list before the loop, so a response with no
                        // viewable cases carries an empty list rather than null.
                        getCaseListResponse.CaseListResponseMessage.Case = new List<object>();

                        // Each ID is parsed with TryParse, so a non-numeric ID becomes 0 and is
                        // passed to LoadCase as 0. Cases that don't load, or that
                        // CanServiceUserViewCase rejects, are dropped without a message, so the
                        // list can be shorter than the logged count.
                        foreach (string id in caseIDResults)
                        {
                            int tmpId = 0;
                            int.TryParse(id, out tmpId);
                            { CourtCase courtCase = oCourtCase.LoadCase(tmpId);
                            {
                                if (courtCase != null && CanServiceUserViewCase(courtCase))
                                {
                                    string caseType;

                                    // CaseTypeCode is reported as the category text, with the
                                    // literal "Not Found" used when it is null or empty; the case
                                    // style becomes the title text.
                                    if (!string.IsNullOrEmpty(courtCase.CaseTypeCode))
                                    {
                                        caseType = courtCase.CaseTypeCode.ToString();
                                    }
                                    else
                                    {
                                        caseType = "Not Found";
                                    }

                                    string caseStyle = courtCase.CaseStyle;

                                    // Tracking IDs are rebuilt from the loaded case, so each entry
                                    // carries both the clerk case number and a "ucn" entry the
                                    // caller can send back. ActivityStatus comes from
                                    // GetCaseStatus, which opens its own data layer for each
                                    // listed case.
                                    CaseType oCaseType = new CaseType
                                    {
                                        CaseTrackingID = GetExistingCaseTrackingId(courtCase.CaseNumber, courtCase.UniformCaseNumber),
                                        CaseCategoryText = NiemStringHelper<TextType>.ToList(caseType),
                                        CaseTitleText = NiemStringHelper<TextType>.ToList(caseStyle),
                                        ActivityStatus = GetCaseStatus(courtCase,connection)
                                    };

                                    getCaseListResponse.CaseListResponseMessage.Case.Add(oCaseType);
                                }
                            }}
                        }
                    }}

                    // The "0"/"No Error" list is set after the loop whether or not any case passed
                    // the view check, so an empty Case list is still a successful answer.
                    getCaseListResponse.CaseListResponseMessage.Error = EcfHelper.ErrorList("0", "No Error");
                }

                string resultXML = string.Empty;

                // The finished response is serialized only for the log, with the same ASCII
                // conversion used for the request.
                using (MemoryStream stream = new MemoryStream())
                {
                    XmlSerializer xmlSerializer = new XmlSerializer(typeof(GetCaseListResponse));
                    xmlSerializer.Serialize(stream, getCaseListResponse);
                    resultXML = Encoding.ASCII.GetString(stream.ToArray());
                }

                { EFileLogEntry e = new EFileLogEntry { Action = "Search List Response", RawUrl = resultXML.ToString() };
                {
                    EFileLog.WriteEntry(connection, user, e);
                }}
            }
            catch (Exception ex)
            {
                { EFileLogEntry e = new EFileLogEntry { Action = "Error", RawUrl = ex.Message, Url = ex.InnerException?.ToString(), UrlReferrer = ex.StackTrace };
                {
                    EFileLog.WriteEntry(connection, user, e);
                }}
                // Any exception in the try ends here. The message, inner exception and stack trace
                // go to the log, and the message becomes a "-9999" error on the response built
                // above. Cases added before the failure stay in the list.
                getCaseListResponse.CaseListResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return getCaseListResponse;
        }

        #endregion
        #region GetCase

        /// <summary>
        /// Answers a single-case query. It uses the tracking ID's Value as a clerk case number, or
        /// else its Metadata as "ucn=..." text, and resolves that to one case number through the
        /// CourtCase service's GetFormattedCaseNumber. It then loads the case and, if the service
        /// user may view it, returns it wrapped in the case subtype chosen by the court type's
        /// category, with its participants and status.
        /// </summary>
        public GetCaseResponse GetCase(GetCaseRequest getCaseRequest)
        {
            GetCaseResponse getCaseResponse = null;
            
            ConnectionInfo connection = GetConnection();

            IUser user = new CurrentUser();

            EFileLogEntry e = new EFileLogEntry { Action = "Searching Case Number" };
            EFileLog.WriteEntry(connection, user, e);

            // The response is built before either try block so that both catch blocks can set its
            // Error; CaseCourt is echoed from the request, or left null if the request or query
            // message is missing.
            getCaseResponse = new GetCaseResponse
            {
                CaseResponseMessage = new CaseResponseMessageType()
                {
                    SendingMDELocationID = new Niem.NiemCore.v20.IdentificationType(UtiltyMethods.GetApplicationPath(), "FLEPORTAL"),
                    SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                    CaseCourt = getCaseRequest?.CaseQueryMessage?.CaseCourt
                }
            };

           

            // This first try only logs the serialized request. A serialization failure sets an
            // error but does not stop the lookup below, which can later replace that error.
            try
            {
                string searchXML = string.Empty;

                using (MemoryStream stream = new MemoryStream())
                {
                    XmlSerializer xmlSerializer = new XmlSerializer(typeof(GetCaseRequest));
                    xmlSerializer.Serialize(stream, getCaseRequest);
                    searchXML = Encoding.ASCII.GetString(stream.ToArray());
                    e = new EFileLogEntry { Action = "Search XML", RawUrl = searchXML.ToString() };
                    EFileLog.WriteEntry(connection, user, e);
                }

            }
            catch (Exception ex)
            {
                e = new EFileLogEntry
                {
                    Action = "Error",
                    RawUrl = ex.Message,
                    Url = ex.InnerException?.ToString(),
                    UrlReferrer = ex.StackTrace
                };
                EFileLog.WriteEntry(connection, user, e);
                getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            string caseNumber = "";
            bool isCaseTrackingID = false;

            try
            {
                string searchData1 = string.Empty;
                string searchData2 = string.Empty;

                // A missing CaseTrackingID gives null here and falls into the metadata branch; a
                // missing CaseQueryMessage throws and goes to the catch.
                caseNumber = getCaseRequest.CaseQueryMessage.CaseTrackingID?.Value;
                isCaseTrackingID = true;
                // usually it comes populated but if not check for meta data
                if (string.IsNullOrEmpty(caseNumber))
                {
                    //The request is for ucn=XX-XXXX-CT-NNNNN case.
                    caseNumber = getCaseRequest.CaseQueryMessage.CaseTrackingID?.Metadata ?? string.Empty;
                    int tmpIndex = 0;
                    tmpIndex = caseNumber.IndexOf('=');
                    // searchData2 is whatever follows the first '=' when '=' is not the first
                    // character and at least two characters follow it. Example: "ucn=AB" has '='
                    // at index 3 and length 6, so 4 < 5 holds and searchData2 = "AB"; "ucn=A"
                    // fails 4 < 4 and leaves searchData2 empty.
                    if (tmpIndex > 0 && tmpIndex + 1 < caseNumber.Length - 1)
                    {
                        //e.g. XX-XXXX-CT-NNNNN
                        searchData2 = caseNumber.Substring(tmpIndex + 1);
                    }

                    //This method removes the ucn= and tries to parse for a valid uniform case number or clerk case number.
                    searchData1 = GetUCNfromRequestData(caseNumber);
                    // A false isCaseTrackingID sends the search down the clerk-number-then-UCN
                    // branch below instead of the plain formatting call.
                    isCaseTrackingID = false;

                }
                else
                {
                    //Ok, we need to treat this as a a clerk case number.
                    searchData1 = caseNumber;
                    isCaseTrackingID = true;
                }

                // caseNumber is never null here: either Value was non-empty, or the metadata
                // fallback used ?? string.Empty.
                e = new EFileLogEntry { Action = "CaseTrackingID", ActionResult = caseNumber.ToString() };
                EFileLog.WriteEntry(connection, user, e);

                e = new EFileLogEntry { Action = "Case Number", ActionResult = searchData1.ToString() };
                EFileLog.WriteEntry(connection, user, e);

                // An empty tracking ID with no metadata reaches this check. A null searchData1,
                // which GetUCNfromRequestData returns when there is no county match, has already
                // thrown on the ToString in the log entry above.
                if (searchData1 == string.Empty)
                {
                    getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", "Case Tracking ID is required");
                }
                else
                {
                    { Benchmark.Business.CourtCase oCourtCase = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.CourtCase>(connection, user);
                    {
                        Dictionary<string, string> mappings = new Dictionary<string, string>();
                        // Collects each mapping from the optional CustomMappings config section
                        // whose To text occurs in searchData1, keyed by To. If two elements share
                        // a To value and both match, Dictionary.Add throws, and the outer catch
                        // reports it as the error.
                        MappingConfigSection mappingConfigSection = ConfigurationManager.GetSection("CustomMappings") as MappingConfigSection;
                        if (mappingConfigSection != null)
                        {
                            foreach (MappingElement _mappingElement in mappingConfigSection.Mappings)
                            {
                                if (searchData1.Contains(_mappingElement.To.ToString()))
                                {
                                    mappings.Add(_mappingElement.To.ToString(), _mappingElement.From.ToString());
                                }
                            }
                        }

                        e = new EFileLogEntry { Action = "Search by..." };
                        EFileLog.WriteEntry(connection, user, e);

                        // The two branches call GetFormattedCaseNumber with different flags. A
                        // result equal to "duplicate", in any letter case, is treated as an
                        // ambiguous match rather than as a case number.
                        if (isCaseTrackingID)
                        {
                            //ok the search data is ecweb formatted like XX-XXXX-CT-NNNNN(3)
                            searchData1 = oCourtCase.GetFormattedCaseNumber(searchData1, false);

                        }
                        else
                        {
                            //search with clerk case number. if nothing is found search with ucn.
                            string val = null;
                            // Attempts run in order: the text after '=' (searchData2) first, then
                            // the number from GetUCNfromRequestData, and, only if that also
                            // answers "duplicate", the raw metadata text in caseNumber. Example:
                            // for metadata "ucn=XY", "XY" answering "duplicate" falls back to
                            // searchData1, and a second "duplicate" tries "ucn=XY" itself.
                            if (!string.IsNullOrEmpty(searchData2))
                            {
                                val = oCourtCase.GetFormattedCaseNumber(searchData2, true, true);
                            }

                            if (!string.IsNullOrEmpty(val) && string.Compare(val, "duplicate", true) != 0)
                            {
                                //ok we found one clerk case number.
                                searchData1 = val;
                            }
                            else
                            {
                                //search with ucn
                                searchData1 = oCourtCase.GetFormattedCaseNumber(searchData1, true, true);
                            }

                            //ok last hope try with the caseTackingId a vlaue set in the search data.

                            if (string.Compare("duplicate", searchData1, true) == 0)
                            {
                                // If this third attempt also answers "duplicate", that value
                                // reaches the check below.
                                searchData1 = oCourtCase.GetFormattedCaseNumber(caseNumber, true, true);
                            }
                        }


                        // A duplicate is only logged, and no case is loaded.
                        if (string.Compare("duplicate", searchData1, true) == 0)
                        {
                            e = new EFileLogEntry { Action = "Duplicate", ActionResult = "Result was duplicate" };
                            EFileLog.WriteEntry(connection, user, e);
                        }
                        else
                        {
                            // LoadCase here takes the formatted number string, unlike the integer
                            // ID used in GetCaseList. A null result and a case the service user
                            // may not view both give the "Invalid Case Number / Case Not Found"
                            // error, so the caller can't tell them apart.
                            CourtCase courtCase = oCourtCase.LoadCase(searchData1);
                            if (courtCase != null && CanServiceUserViewCase(courtCase))
                            {
                                string caseType;

                                if (!string.IsNullOrEmpty(courtCase.CaseTypeCode))
                                {
                                    caseType = courtCase.CaseTypeCode.ToString();
                                }
                                else
                                {
                                    caseType = "Not Found";
                                }
                                string caseStyle = courtCase.CaseStyle;

                                // oCaseType is a staging object: its four basic fields are copied
                                // into the category-specific case type below, and it is never
                                // placed on the response itself.
                                CaseType oCaseType = new CaseType
                                {
                                    CaseTrackingID = GetExistingCaseTrackingId(courtCase.CaseNumber, courtCase.UniformCaseNumber),
                                    CaseCategoryText = NiemStringHelper<TextType>.ToList(caseType),
                                    CaseTitleText = NiemStringHelper<TextType>.ToList(caseStyle)
                                };

                                //get courttpe by categroy.
                                //ok let's do this mapping.
                                CourtCaseCourtType courtType = null;
                                // The court type is found by matching the case's CourtTypeID
                                // against all court types from the e-file DAL. With no match,
                                // courtType stays null, no Case is set and CaseTypeSelection stays
                                // Unknown, but the response still reports success.
                                CourtCaseCourtTypes courtTypes = DALFactory.GetEFileDAL().GetCourtTypes();
                                if (courtTypes != null && courtTypes.Count > 0)
                                {
                                    courtType = courtTypes.Where(x => x.CourtTypeId == courtCase.CourtTypeID).FirstOrDefault();
                                }
                                CaseTypeSelectionType caseTypeSelectionType = CaseTypeSelectionType.Unknown;
                                // The justice augmentation gets empty court, initiating, defendant
                                // and other-entity lists; only the filing augmentation's
                                // CaseParticipant list is filled, from the case parties.
                                Niem.Domains.Jxdm.v40.CaseAugmentationType caseAugmentationType = new Niem.Domains.Jxdm.v40.CaseAugmentationType();

                                caseAugmentationType.CaseCourt = new List<Niem.Domains.Jxdm.v40.CourtType>();
                                caseAugmentationType.CaseInitiatingParty = new List<EntityType>();
                                caseAugmentationType.CaseDefendantParty = new List<EntityType>();
                                caseAugmentationType.CaseOtherEntity = new List<EntityType>();

                                Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType ecfCaseAugmentationType = new Oasis.LegalXml.CourtFiling.v40.Ecf.CaseAugmentationType
                                {
                                    CaseParticipant = new List<CaseParticipantType>()
                                };

                                oCaseType.ActivityStatus = GetCaseStatus(courtCase, connection);

                                // Participants get sequential IDs "p1", "p2", and so on, in
                                // CaseParties order; ConvertParticipant masks names and contact
                                // details according to each party's security level.
                                int i = 1;
                                foreach (CourtCaseParty courtCaseParty in courtCase.CaseParties)
                                {
                                    string participantID = "p" + i.ToString();
                                    ecfCaseAugmentationType.CaseParticipant.Add(ConvertParticipant(courtCaseParty, participantID));
                                    i++;
                                }

                                // The category is compared trimmed and lower-cased, so " Criminal
                                // " selects the criminal case type. The appellate branch copies
                                // only the basic fields and attaches neither augmentation, while
                                // every other branch attaches both. Unrecognised categories,
                                // including an empty one, fall to default and are sent as civil
                                // cases.
                                string category = courtType == null || string.IsNullOrEmpty(courtType.Category)
                                    ? string.Empty
                                    : courtType.Category.Trim().ToLower();
                                if (courtType != null)
                                {
                                    switch (category)
                                    {
                                        case "appellate":
                                            Niem.Domains.Jxdm.v40.AppellateCaseType oCaseType2 =
                                                new Niem.Domains.Jxdm.v40.AppellateCaseType()
                                                {
                                                    CaseTrackingID = oCaseType.CaseTrackingID,
                                                    CaseCategoryText = oCaseType.CaseCategoryText,
                                                    CaseTitleText = oCaseType.CaseTitleText,
                                                    ActivityStatus = oCaseType.ActivityStatus
                                                };
                                            caseTypeSelectionType = CaseTypeSelectionType.AppellateCase;
                                            getCaseResponse.CaseResponseMessage.Case = oCaseType2;
                                            break;
                                        case "citation":
                                            Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType oCaseType3 =
                                                new Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType()
                                                {
                                                    CaseTrackingID = oCaseType.CaseTrackingID,
                                                    CaseCategoryText = oCaseType.CaseCategoryText,
                                                    CaseTitleText = oCaseType.CaseTitleText,
                                                    ActivityStatus = oCaseType.ActivityStatus
                                                };
                                            caseTypeSelectionType = CaseTypeSelectionType.CitationCase;
                                            oCaseType3.CaseAugmentation = caseAugmentationType;
                                            oCaseType3.EcfCaseAugmentation = ecfCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = oCaseType3;
                                            break;
                                        case "domestic":
                                            Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType oCaseType4 =
                                                new Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType
                                                {
                                                    CaseTrackingID = oCaseType.CaseTrackingID,
                                                    CaseCategoryText = oCaseType.CaseCategoryText,
                                                    CaseTitleText = oCaseType.CaseTitleText,
                                                    ActivityStatus = oCaseType.ActivityStatus
                                                };
                                            caseTypeSelectionType = CaseTypeSelectionType.DomesticCase;
                                            oCaseType4.CaseAugmentation = caseAugmentationType;
                                            oCaseType4.EcfCaseAugmentation = ecfCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = oCaseType4;
                                            break;
                                        case "criminal":
                                            CriminalCaseType oCaseType5 = new CriminalCaseType()
                                            {
                                                CaseTrackingID = oCaseType.CaseTrackingID,
                                                CaseCategoryText = oCaseType.CaseCategoryText,
                                                CaseTitleText = oCaseType.CaseTitleText,
                                                ActivityStatus = oCaseType.ActivityStatus
                                            };
                                            caseTypeSelectionType = CaseTypeSelectionType.CriminalCase;
                                            oCaseType5.CaseAugmentation = caseAugmentationType;
                                            oCaseType5.EcfCaseAugmentation = ecfCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = oCaseType5;
                                            break;
                                        case "juvenile":
                                            Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType oJuvenileCaseType = new Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType()
                                            {
                                                CaseTrackingID = oCaseType.CaseTrackingID,
                                                CaseCategoryText = oCaseType.CaseCategoryText,
                                                CaseTitleText = oCaseType.CaseTitleText,
                                                ActivityStatus = oCaseType.ActivityStatus
                                            };
                                            caseTypeSelectionType = CaseTypeSelectionType.JuvenileCase;
                                            oJuvenileCaseType.CaseAugmentation = caseAugmentationType;
                                            oJuvenileCaseType.EcfCaseAugmentation = ecfCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = oJuvenileCaseType;
                                            break;
                                        case "civil":
                                            Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType oCivilCaseType = new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType()
                                            {
                                                CaseTrackingID = oCaseType.CaseTrackingID,
                                                CaseCategoryText = oCaseType.CaseCategoryText,
                                                CaseTitleText = oCaseType.CaseTitleText,
                                                ActivityStatus = oCaseType.ActivityStatus
                                            };
                                            caseTypeSelectionType = CaseTypeSelectionType.CivilCase;
                                            oCivilCaseType.CaseAugmentation = caseAugmentationType;
                                            oCivilCaseType.EcfCaseAugmentation = ecfCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = oCivilCaseType;
                                            break;
                                        default:
                                            Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType oCaseType6 =
                                                new Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType()
                                                {
                                                    CaseTrackingID = oCaseType.CaseTrackingID,
                                                    CaseCategoryText = oCaseType.CaseCategoryText,
                                                    CaseTitleText = oCaseType.CaseTitleText,
                                                    ActivityStatus = oCaseType.ActivityStatus
                                                };
                                            caseTypeSelectionType = CaseTypeSelectionType.CivilCase;
                                            oCaseType6.CaseAugmentation = caseAugmentationType;
                                            oCaseType6.EcfCaseAugmentation = ecfCaseAugmentationType;
                                            getCaseResponse.CaseResponseMessage.Case = oCaseType6;
                                            break;
                                    }
                                }

                                // CaseTypeSelection tells the reader which subtype was placed in
                                // Case, so it is set from the same branch that chose the object.
                                getCaseResponse.CaseResponseMessage.CaseTypeSelection = caseTypeSelectionType;
                                getCaseResponse.CaseResponseMessage.Error = EcfHelper.QuerySuccessfull();
                            }
                            else
                            {
                                getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", "Invalid Case Number / Case Not Found");
                            }
                        }
                    }}
                }

                string resultXML = string.Empty;

                // As in GetCaseList, the response is serialized to ASCII text only for the log; an
                // exception earlier in the try skips this and logs only the error.
                using (MemoryStream stream = new MemoryStream())
                {
                    XmlSerializer xmlSerializer = new XmlSerializer(typeof(GetCaseResponse));
                    xmlSerializer.Serialize(stream, getCaseResponse);
                    resultXML = Encoding.ASCII.GetString(stream.ToArray());
                }

                e = new EFileLogEntry { Action = "Search Response", RawUrl = resultXML.ToString() };
                EFileLog.WriteEntry(connection, user, e);
            }
            catch (Exception ex)
            {
                // Unlike the first catch, this one logs the full exception text in Url, and its
                // message replaces any error set earlier on the response.
                e = new EFileLogEntry { Action = "Error", RawUrl = ex.Message, Url = ex.ToString(), UrlReferrer = ex.StackTrace };
                EFileLog.WriteEntry(connection, user, e);
                getCaseResponse.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
            }

            return getCaseResponse;
        }


        #endregion
        #region private method
        // This method checks if the service user has View rights
        // depending on the case.
        private bool CanPartyViewSecureCase(cParty party, CourtCase courtCase)
        {
            // The result starts false, so a null party or case, or a security value none of the
            // four checks names, denies access. The right named for the matching security level
            // decides the result.
            bool retVal = false;

            if (party != null && courtCase != null)
            {
                if (courtCase.CaseSecurity == (int)global::CourtConstants.CaseSecurity.Sealed)
                {
                    retVal = party.Rights.CanAccess("AllowViewSealedCase");
                }

                if (courtCase.CaseSecurity == (int)global::CourtConstants.CaseSecurity.Expunged)
                {
                    retVal = party.Rights.CanAccess("AllowViewExpungedCase");
                }

                if (courtCase.CaseSecurity == (int)global::CourtConstants.CaseSecurity.Confidential)
                {
                    retVal = party.Rights.CanAccess("AllowViewConfidentialCase");
                }


                if (courtCase.CaseSecurity == (int)global::CourtConstants.CaseSecurity.HideFromWeb)
                {
                    retVal = party.Rights.CanAccess("ViewCaseMarkedHideFromWeb");
                }
            }
            return retVal;
        }

        /// <summary>
        /// A case at Normal or VORRequired security is viewable outright. Any other level is
        /// checked against the rights of the configured e-file service party, using settings loaded
        /// into a fresh cGlobal and data layer on each call. A service party ID of 0 or less leaves
        /// the case hidden. GetCaseList calls this once for every listed case.
        /// </summary>
        private bool CanServiceUserViewCase(CourtCase courtCase)
        {
            bool canView = (courtCase.CaseSecurity == (int)global::CourtConstants.CaseSecurity.Normal || courtCase.CaseSecurity == (int)global::CourtConstants.CaseSecurity.VORRequired);
            if (!canView)
            {
                using (cGlobal global = new cGlobal())
                {
                    ConnectionInfo connection = GetConnection();
                    using (global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0))
                    {
                        // The settings group is loaded before eFileServicePartyID is read, since
                        // that ID comes from the loaded settings.
                        global.Load(connection.SettingsGroup,false);
                        global.Settings.Load(connection.SettingsGroup);
                        int serviceUserPartyID = 0;
                        serviceUserPartyID = global.Settings.eFileServicePartyID;
                        if (serviceUserPartyID > 0)
                        {
                            using (cParty party = new cParty(global.DataLayer.DataBase, global))
                            {
                                party.Load(serviceUserPartyID);
                                canView = CanPartyViewSecureCase(party, courtCase);
                            }
                        }
                    }
                }
            }
            return canView;

        }

        #endregion
        #region Other SOAP methods

        /// <summary>
        /// Stores an incoming filing and starts its processing. The e-file ID is parsed from the
        /// first identification ID of the first document identification. When any part of that
        /// chain is missing, or the ID is not a positive number, nothing is saved or processed and
        /// an empty string is returned. Otherwise the request is written to an XML file named after
        /// the ID and passed to RecordFilingAsynchorusThreadHandler.
        /// </summary>
        public string RecordFiling(RecordFilingRequest recordFilingRequest)
        {
            string tempFileName = string.Empty;
            try
            {

                ConnectionInfo connection = GetConnection();
                if (recordFilingRequest != null &&
                    recordFilingRequest.RecordFilingRequestMessage != null &&
                    recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification != null &&
                    recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification.Count > 0 &&
                    recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID != null &&
                    recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID.Count > 0)
                {
                    string xmlFileName = null;
                    long eFileId = -1;
                    // A failed TryParse overwrites the -1 start value with 0, and both skip the
                    // rest. Example: an identification whose text is "42" gives eFileId 42, while
                    // "A42" gives 0.
                    long.TryParse(recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification[0].IdentificationID[0].ToString(), out eFileId);

                    if (eFileId > 0)
                    {
                        using (CurrentUser user = new CurrentUser())
                        {
                            // The folder comes from the recordFilingFilesSaveFolder setting.
                            // CreateDirectory does nothing when the folder already exists; a
                            // failure here is logged as ERROR, and the method still goes on to
                            // write the file.
                            string recordFilesSaveFolder = ConfigurationHelper.GetSetting("recordFilingFilesSaveFolder");

                            { EFileLogEntry e = new EFileLogEntry
                            {
                                Action = "Saving XML File",
                                PartyId = user.PartyId,
                                ApplicationPath = UtiltyMethods.GetApplicationPath()
                            };
                            {
                                EFileLog.WriteEntry(connection, user, e);
                                try
                                {
                                    e.AddParam("RecordFilesSaveFolder", recordFilesSaveFolder);
                                    EFileLog.WriteEntry(connection, user, e);
                                    Directory.CreateDirectory(recordFilesSaveFolder);
                                    e.AddParam("Folder Exists", Directory.Exists(recordFilesSaveFolder));
                                    e.ActionResult = "SUCCESS";
                                    EFileLog.UpdateEntry(connection, e);
                                }
                                catch (Exception ex)
                                {
                                    e.ActionResult = "ERROR";
                                    e.ErrorInfo = ex.ToString();
                                    EFileLog.UpdateEntry(connection, e);
                                }
                            }}

                            { EFileLogEntry e = new EFileLogEntry
                            {
                                Action = "Saving XML File",
                                PartyId = user.PartyId,
                                ApplicationPath = UtiltyMethods.GetApplicationPath()
                            };
                            {

                                // The file name is the e-file ID plus ".xml", so a second filing
                                // with the same ID deletes and replaces the earlier file. Example:
                                // eFileId 42 gives Path.Combine(folder, "42.xml").
                                xmlFileName = Path.Combine(recordFilesSaveFolder, eFileId + ".xml");

                                if (File.Exists(xmlFileName))
                                {
                                    File.Delete(xmlFileName);
                                }

                                e.AddParam("XML FileName", xmlFileName);
                                EFileLog.WriteEntry(connection, user, e);

                                // XmlWriter.Create opens the file before the inner try, so an
                                // error creating it is not caught here and goes to the method's
                                // outer catch.
                                using (XmlWriter writer = XmlWriter.Create(xmlFileName))
                                {
                                    try
                                    {
                                        XmlSerializer xmlSerializer = new XmlSerializer(typeof(RecordFilingRequest));
                                        xmlSerializer.Serialize(writer, recordFilingRequest);
                                        // tempFileName, the method's return value, is set only
                                        // after serialization succeeds. It is the local time as
                                        // yyyyMMddHHmmss, an underscore and the e-file ID, for
                                        // example a timestamp followed by "_42". A failed
                                        // serialization is logged and leaves it empty.
                                        tempFileName = DateTime.Now.ToString("yyyyMMddHHmmss") + "_" + eFileId;
                                        e.AddParam("Folder Exists", File.Exists(xmlFileName));
                                        e.ActionResult = "SUCCESS";

                                        EFileLog.UpdateEntry(connection, e);
                                    }
                                    catch (Exception ex)
                                    {
                                        e.ActionResult = "ERROR";
                                        e.ErrorInfo = ex.ToString();

                                        EFileLog.UpdateEntry(connection, e);
                                    }
                                }
                            }}
                            recordFilesSaveFolder = null;

                        }

                        // The handler receives the saved file path and the ID, and the in-memory
                        // request is handed to ProcessRecordFilingRequest after the CurrentUser
                        // scope above has ended.
                        RecordFilingAsynchorusThreadHandler threadHandler = new RecordFilingAsynchorusThreadHandler(
                            xmlFileName, eFileId
                            );

                        threadHandler.ProcessRecordFilingRequest(recordFilingRequest);
                        recordFilingRequest = null;


                    }
                }
            }
            catch (Exception ex)
            {
                // Every failure in the method, including one from ProcessRecordFilingRequest,
                // reaches the caller as a new Exception whose InnerException holds the original.
                throw new Exception("CMS Interface Layer Exception Record Filing ", ex);
            }
            return tempFileName;
        }

        #endregion

        #region Conversion Methods

        /// <summary>
        /// Strips a leading "ucn=" and returns a clerk case number only when its first 2 or 3
        /// digits equal the CountyCode setting. It returns null otherwise, and also for a single
        /// character; an empty tracking ID gives an empty case number.
        /// </summary>
        private static string GetUCNfromRequestData(string caseTrackingId)
        {
            // For any non-empty input the result starts as null, and only the county matches below
            // replace it.
            string caseNumber = caseTrackingId.Length == 0 ? string.Empty : null;
            if (caseTrackingId.Length >= 2)
            {
                // Only a lowercase "ucn=" prefix is removed, and only when something follows it.
                // "ucn=" on its own is kept, and then fails the digit check because "uc" does not
                // parse.
                if (caseTrackingId.StartsWith("ucn="))
                {
                    int tmpIndex = 0;
                    tmpIndex = caseTrackingId.IndexOf("=");
                    if (tmpIndex > 0 && tmpIndex + 1 < caseTrackingId.Length)
                    {
                        caseTrackingId = caseTrackingId.Substring(tmpIndex + 1);
                    }
                }
                // val holds the leading two digits first, then the leading three if two did not
                // match; found stops the three-digit check after a two-digit match.
                int val = 0;
                bool found = false;

                Benchmark.Core.ISettings settings = DALFactory.GetSettingsDAL();
                int CountyID = 0;
                // The CountyCode setting is parsed as an integer; a non-numeric value leaves
                // CountyID at 0, and then nothing can match.
                int.TryParse(settings.GetSettingValue("CountyCode").ToString(), out CountyID);


                //Lets check if the CaseTracking id is a clerk number;  We are assuming 2 digit court code here!
                int.TryParse(caseTrackingId.Substring(0, 2), out val);

                int pos;
                // With a '%' after the first character, the case number is everything before it; a
                // '%' at index 0 goes to the no-'%' branch. Example: CountyID 52 and input
                // "ucn=521234%7" become "521234%7", "52" matches, and the result is "521234". With
                // CountyID 521 the two-digit check fails, "521" matches, and the result is the
                // same.
                pos = caseTrackingId.IndexOf("%");
                if (pos > 0 && pos <= caseTrackingId.Length)
                {
                    if (CountyID > 0 && val > 0 && CountyID == val)
                    {
                        //ok the clerk case number starts with court id:
                        caseNumber = caseTrackingId.Substring(0, pos);
                        found = true;
                    }
                    if (!found && (caseTrackingId.Length >= 3))
                    {
                        val = 0;
                        int.TryParse(caseTrackingId.Substring(0, 3), out val);
                        if (CountyID > 0 && val > 0 && CountyID == val)
                        {
                            caseNumber = caseTrackingId.Substring(0, pos);
                            found = true;
                        }

                    }
                }
                else
                {
                    // Without a '%', a two-digit match keeps at most the first 14 characters and a
                    // three-digit match at most the first 15. Example: CountyID 52 and
                    // "52ABCDEFGHIJKLMNOP" give "52ABCDEFGHIJKL"; the input "123" with CountyID
                    // 123 fails "12", matches "123", and is returned whole.
                    if (CountyID > 0 && val > 0 && CountyID == val)
                    {
                        //ok the clerk case number starts with court id:
                        caseNumber = caseTrackingId.Substring(0, Math.Min(14, caseTrackingId.Length));
                        found = true;
                    }
                    if (!found && (caseTrackingId.Length >= 3))
                    {
                        val = 0;
                        int.TryParse(caseTrackingId.Substring(0, 3), out val);
                        if (CountyID > 0 && val > 0 && CountyID == val)
                        {
                            caseNumber = caseTrackingId.Substring(0, Math.Min(15, caseTrackingId.Length));
                            found = true;
                        }

                    }
                }
            }

            return caseNumber;
        }

        /// <summary>
        /// Builds a one-element status list whose text is the case's CaseStatus, unless the cCase
        /// record shows a consolidation or transfer to another case; consolidation is checked
        /// first. Example: ConsolidatedToCaseID 0 and TransferredToCaseID 77, where case 77 has
        /// number "N1", give "TRANSFERRED TO CASE: N1". The date is always courtCase.StatusDate,
        /// even when the text is replaced.
        /// </summary>
        private static List<StatusType> GetCaseStatus(CourtCase courtCase, ConnectionInfo connection)
        {
            List<StatusType> caseStatusTypes = new List<StatusType>();
            StatusType status = new StatusType
            {
                StatusText = new List<TextType>(),
                StatusDescriptionText = new List<TextType>(),
                StatusDate = new List<DateType>()
            };

            string text = courtCase.CaseStatus;

            #region HandleStatus
            // A separate cGlobal and data layer are built for each call and loaded with the
            // connection's settings group, so that the consolidation and transfer links can be
            // read from cCase.
            using (cGlobal global = new cGlobal())
            {
                using (global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0))
                {
                    global.Load(connection.SettingsGroup, false);
                    using (cCase ccase = new cCase(global.DataLayer.DataBase, global))
                    {
                        ccase.Load(courtCase.CaseId);
                        // A case that fails to load, shown by a CaseID of 0 or less, keeps the
                        // plain CaseStatus text.
                        if(ccase.CaseID > 0)
                        {
                            int consolidatedToCaseID = 0;
                            string consolidatedOrTransferredText = string.Empty;
                            if(ccase.ConsolidatedToCaseID > 0)
                            {
                                consolidatedToCaseID = ccase.ConsolidatedToCaseID;
                                consolidatedOrTransferredText = "CONSOLIDATED";
                            }
                            else if(ccase.TransferredToCaseID > 0)
                            {
                                consolidatedToCaseID = ccase.TransferredToCaseID;
                                consolidatedOrTransferredText = "TRANSFERRED";
                            }

                            if(consolidatedToCaseID > 0)
                            {
                                using (cCase newCase = new cCase(global.DataLayer.DataBase, global))
                                {
                                    // If the target case can't be loaded, the text names it
                                    // "UNKNOWN", as in "CONSOLIDATED TO CASE: UNKNOWN".
                                    string newCaseNumber = "UNKNOWN";
                                    newCase.Load(consolidatedToCaseID);
                                    if(newCase.CaseID > 0)
                                    {
                                        newCaseNumber = newCase.CaseNumber;
                                    }

                                    text = string.Format("{0} TO CASE: {1}", consolidatedOrTransferredText, newCaseNumber);
                                }
                            }
                        }
                    }
                }
            }
            #endregion HandleStatus

            // do not replace CRLF on gettin case, let the user see what it looks like in the justice system.
            TextType statusText = new TextType(text);
            // The same TextType instance is added as both the status text and its description.
            status.StatusText.Add(statusText);
            status.StatusDescriptionText.Add(statusText);

            DateType statusDate = new DateType(courtCase.StatusDate);
            status.StatusDate.Add(statusDate);

            caseStatusTypes.Add(status);

            return caseStatusTypes;
        }
        /// <summary>
        /// Wraps only the party's name, as a single full-name entry, in a person entity; no
        /// security masking or contact data is applied here, unlike ConvertPartyAugmented.
        /// </summary>
        public static EntityType ConvertPary(CourtCaseParty bmParty)
        {
            Niem.NiemCore.v20.PersonType person = new Niem.NiemCore.v20.PersonType();
            PersonNameType personName = new PersonNameType();
            PersonNameTextType pname = new PersonNameTextType(bmParty.PartyName);
            personName.PersonFullName = new List<PersonNameTextType>();
            personName.PersonFullName.Add(pname);
            person.PersonName = new List<PersonNameType>();
            person.PersonName.Add(personName);


            return new EntityType(person);
        }

        /// <summary>
        /// Masks the party's name according to its security level and the service user's rights.
        /// Contact details for sealed, expunged and confidential parties are blanked regardless of
        /// rights. With no service party configured, names of those parties are always masked.
        /// </summary>
        public static Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType ConvertPartyAugmented(CourtCaseParty bmParty,string id)
        {
            string name = bmParty.PartyName;

            //Security Checking here!

            using (cGlobal global = new cGlobal())
            {
                // Settings and the service party are loaded afresh on every call, so GetCase does
                // this once for each participant.
                ConnectionInfo connection = GetConnection();
                using (global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0))
                {
                    global.Load(connection.SettingsGroup, false);
                    global.Settings.Load(connection.SettingsGroup);
                    int serviceUserPartyID = 0;
                    serviceUserPartyID = global.Settings.eFileServicePartyID;
                    // With a service party, a name at each masked level is shown only if that
                    // party holds the matching Party right; parties at any other security level
                    // keep their real name.
                    if (serviceUserPartyID > 0)
                    {
                        using (cParty party = new cParty(global.DataLayer.DataBase, global))
                        {
                            party.Load(serviceUserPartyID);
                            if(party != null)
                            {
                                switch(bmParty.PartySecurity)
                                {
                                    case (int)global::CourtConstants.CaseSecurity.Sealed:
                                        if(!party.Rights.CanAccess("AllowViewSealedParty"))
                                        {
                                            name = "SEALED";
                                        }
                                        break;
                                    case (int)global::CourtConstants.CaseSecurity.Expunged:
                                        if(!party.Rights.CanAccess("AllowViewExpungedParty"))
                                        {
                                            name = "EXPUNGED";
                                        }
                                        break;
                                    case (int)global::CourtConstants.CaseSecurity.Confidential:
                                        if(!party.Rights.CanAccess("AllowViewConfidentialParty"))
                                        {
                                            name = "CONFIDENTIAL";
                                        }
                                        break;
                                }
                            }
                        }
                    }
                    else
                    {
                        switch(bmParty.PartySecurity)
                        {
                            case (int)global::CourtConstants.CaseSecurity.Sealed:
                                name = "SEALED";
                                break;
                            case (int)global::CourtConstants.CaseSecurity.Expunged:
                                name = "EXPUNGED";
                                break;
                            case (int)global::CourtConstants.CaseSecurity.Confidential:
                                name = "CONFIDENTIAL";
                                break;
                        }
                    }
                }
            }

            // The name, possibly replaced by SEALED, EXPUNGED or CONFIDENTIAL, is the only
            // non-empty text passed besides the id.
            Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType PersonType = new Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType(id,
                      "", name,
                      "", "", "", "");

            PersonAugmentationType personAugmentation = new PersonAugmentationType();
            // Example: a confidential party, viewed with a service party that holds
            // AllowViewConfidentialParty, keeps its real name but is still sent with empty
            // address, city, state, zip, phone and e-mail.
            List<int> HideFromWeb = new List<int>()
            {
                (int)global::CourtConstants.CaseSecurity.Sealed,
                (int)global::CourtConstants.CaseSecurity.Expunged,
                (int)global::CourtConstants.CaseSecurity.Confidential
            };
            string address1 = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.Address1;
            string address2 = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.Address2;
            string city = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.City;
            string state = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.State;
            string zip = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.Zip;
            string phone = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.PhoneNumber;
            string email = HideFromWeb.Contains(bmParty.PartySecurity) ? "" : bmParty.EMailAddress;
            ContactInformationType contactInformation = new ContactInformationType(address1,
                                                                                   address2,
                                                                                   city,
                                                                                   state,
                                                                                   zip,
                                                                                   phone,
                                                                                   "",
                                                                                   email);

            personAugmentation.ContactInformation = new List<ContactInformationType>();
            personAugmentation.ContactInformation.Add(contactInformation);

            PersonType.PersonAugmentation = personAugmentation;

            return PersonType;
        }

        /// <summary>
        /// Builds a participant as a person representation whose role code is the party's
        /// description upper-cased, so "plaintiff" becomes "PLAINTIFF". The id, such as "p1", is
        /// handed to ConvertPartyAugmented for the person object.
        /// </summary>
        public static CaseParticipantType ConvertParticipant(CourtCaseParty bmParty, string id)
        {
            CaseParticipantType CaseParticipantType = new CaseParticipantType();
            CaseParticipantType.EntityRepresentationType = Niem.NiemCore.v20.EntityRepresentationTpes.PersonEntityRepresentation;
            CaseParticipantType.EntityRepresentation = ConvertPartyAugmented(bmParty, id);
            CaseParticipantType.CaseParticipantRoleCode = new TextType();
            CaseParticipantType.CaseParticipantRoleCode.Value = bmParty.PartyDescription.ToString().ToUpper();
            return CaseParticipantType;
        }



        /// <summary>
        /// Returns exactly two tracking IDs: the clerk case number with no Id, then the uniform
        /// case number tagged Id "ucn". GetCaseList reads the "ucn"-tagged entry from incoming
        /// requests, so a caller can send this list back in a later query.
        /// </summary>
        private static List<Niem.Proxy.xsd.v20.String> GetExistingCaseTrackingId(string clerkCaseNumber, string uniformCaseNumber)
        {
            return new List<Niem.Proxy.xsd.v20.String>()
            {
                new Niem.Proxy.xsd.v20.String(){Value=clerkCaseNumber},
                new Niem.Proxy.xsd.v20.String(){Id="ucn",Value=uniformCaseNumber}
            };
        }

        #endregion

        #region DocketingCallback


        /// <summary>
        /// Asks the business EFile service for e-files awaiting a callback and logs how many were
        /// found. Any failure, including a null list reaching Count(), is logged as ERROR and
        /// returns null, so callers get null as well as possibly an empty list.
        /// </summary>
        public eFiles GetEFilesToSendBack()
        {
            ConnectionInfo connection = GetConnection();
            IUser user = new CurrentUser();

            EFileLogEntry ef = new EFileLogEntry { Action = "GetEFilesToSendBack", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
            EFileLog.WriteEntry(connection, user, ef);

            eFiles eFilesToSendBack = null;
            try
            {
                { Benchmark.Business.EFile eFile = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.EFile>(connection, user);
                {
                    eFilesToSendBack = eFile.GetEFilesToSendBack();

                }}
                ef.AddParam("Number of files to send back found:", eFilesToSendBack.Count().ToString());
                ef.ActionResult = "SUCCESS";
                EFileLog.UpdateEntry(connection, ef);
                return eFilesToSendBack;
            }
            catch (Exception ex)
            {
                ef.ActionResult = "ERROR";
                ef.ErrorInfo = ex.ToString();
                EFileLog.UpdateEntry(connection, ef);
                return null;
            }
        }

        /// <summary>
        /// Sends a docketing callback for one recorded e-file. It deserializes the filing request
        /// stored in efile.ReceivedXML, replaces the case tracking IDs with the clerk number and
        /// the current uniform case number, and stamps docket IDs from efile.Documents onto the
        /// accepted documents. It then builds the callback and sends it with configFile. It returns
        /// the service's response text, or an empty string on any failure.
        /// </summary>
        public string SendEFileBack(eFile efile, string configFile)
        {
            ConnectionInfo connection = GetConnection();
            IUser user = new CurrentUser();

            EFileLogEntry ef = new EFileLogEntry { Action = "SendEFileBack", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
            EFileLog.WriteEntry(connection, user, ef);

            try
            {
                ef.AddParam("SendBack eFileID", efile.EFileId.ToString());
                EFileLog.WriteEntry(connection, user, ef);

                RecordFilingRequest recordFilingRequest = new RecordFilingRequest();

                // The stored text is deserialized back into a RecordFilingRequest; missing or
                // malformed XML throws into the outer catch.
                using (XmlReader reader = XmlReader.Create(new StringReader(efile.ReceivedXML)))
                {
                    XmlSerializer deserializer = new XmlSerializer(typeof(RecordFilingRequest));
                    recordFilingRequest = (RecordFilingRequest)deserializer.Deserialize(reader);
                }

                // The stored request has to hold a Case of CaseType. If the cast yields null, the
                // assignment to CaseTrackingID below throws and the outer catch returns an empty
                // string.
                CaseType caseType = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case as CaseType;
                CaseTypeSelectionType caseTypeType = recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage.CaseTypeSelection;
                RecordDocketingMessageType recordDocketingMessage = recordFilingRequest.RecordFilingRequestMessage.RecordDocketingMessage;

                string casenumber = string.Empty;
                // The uniform case number is read fresh from cCase using efile.CaseId, so the
                // callback carries the number the case has now.
                using (cGlobal global = new cGlobal())
                {
                    using (global.DataLayer = new CourtDataLayer(true, connection.ConnectionString, true, 0))
                    {
                        global.Load(connection.SettingsGroup, false);
                        global.Settings.Load(connection.SettingsGroup);
                        using (cCase ccase = new cCase(global.DataLayer.DataBase, global))
                        {
                            ccase.Load(efile.CaseId);
                            casenumber = ccase.UniformCaseNumber;
                        }
                    }
                }

                // The filed tracking IDs are discarded and replaced with the same two-entry shape
                // GetExistingCaseTrackingId builds: the clerk number without an Id, then "ucn".
                caseType.CaseTrackingID = new List<Niem.Proxy.xsd.v20.String>();
                Niem.Proxy.xsd.v20.String clerkCaseNumber = new Niem.Proxy.xsd.v20.String(efile.CaseNumber);
                Niem.Proxy.xsd.v20.String uniformCaseNumber = new Niem.Proxy.xsd.v20.String(casenumber);
                uniformCaseNumber.Id = "ucn";
                caseType.CaseTrackingID.Add(clerkCaseNumber);
                caseType.CaseTrackingID.Add(uniformCaseNumber);

                // k indexes efile.Documents in order. The lead document takes index 0, and each
                // accepted connected document with an image takes the next index. Example: three
                // stored documents, an accepted lead and connected documents [accepted, rejected,
                // accepted] get docket IDs from documents 0, 1 and 2. If the lead gets none, k
                // stays 0 and the first connected document still starts at index 1.
                int k = 0;
                if (recordDocketingMessage.ReviewedLeadDocument != null && recordDocketingMessage.ReviewedLeadDocument.IsDocumentAccepted)
                {
                    byte[] leadDocumentImage;
                    // A document attached by reference has its bytes looked up in the core filing
                    // message by ParentDocumentId; otherwise the inline image is used. Only a
                    // non-empty image earns a docket ID.
                    if (recordDocketingMessage.ReviewedLeadDocument.IsDocumentAttachedByReference)
                    {
                        leadDocumentImage = EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage,
                                                                       recordDocketingMessage.ReviewedLeadDocument.ParentDocumentId);
                    }
                    else
                    {

                        leadDocumentImage = recordDocketingMessage.ReviewedLeadDocument.DocumentImage;
                    }
                    if (leadDocumentImage != null && leadDocumentImage.Length > 0 && efile.Documents != null && efile.Documents.Count > 0)
                    {
                        string edocumentId = efile.Documents[k].EfileDocumentID.ToString();
                        recordDocketingMessage.ReviewedLeadDocument.DocumentDocketID = new IdentificationType(edocumentId);
                        leadDocumentImage = null;
                    }

                }

                if (recordDocketingMessage.ReviewedConnectedDocument != null &&
                    recordDocketingMessage.ReviewedConnectedDocument.Count > 0)
                {
                    foreach (ReviewedDocumentType connectedDocument in recordDocketingMessage.ReviewedConnectedDocument)
                    {
                        if (connectedDocument != null && connectedDocument.IsDocumentAccepted)
                        {
                            byte[] docImage;
                            if (connectedDocument.IsDocumentAttachedByReference)
                            {
                                docImage = EcfHelper.GetDocumentImageById(recordFilingRequest.RecordFilingRequestMessage.CoreFilingMessage,
                                                                          connectedDocument.ParentDocumentId);
                            }
                            else
                            {
                                docImage = connectedDocument.DocumentImage;
                            }
                            // k advances only while another stored document exists, so accepted
                            // documents beyond the end of efile.Documents get no docket ID.
                            if (docImage != null && docImage.Length > 0 && efile.Documents != null && efile.Documents.Count > k + 1)
                            {
                                k++;
                                string edocumentId = efile.Documents[k].EfileDocumentID.ToString();
                                connectedDocument.DocumentDocketID = new IdentificationType(edocumentId);
                                docImage = null;
                            }

                        }
                    }
                }

                RecordDocketingCallbackMessageType recordDocketingCallbackMessage = new RecordDocketingCallbackMessageType();
                // The filed date is the current local time. The post, received and cut-off dates,
                // the document identification and the submitter are copied from the stored
                // request.
                recordDocketingCallbackMessage.DocumentFiledDate = new List<DateType>() { new DateType(DateTime.Now) };

                recordDocketingCallbackMessage.DocumentIdentification = recordFilingRequest.RecordFilingRequestMessage.DocumentIdentification;
                recordDocketingCallbackMessage.DocumentPostDate = recordFilingRequest.RecordFilingRequestMessage.DocumentPostDate;
                recordDocketingCallbackMessage.DocumentReceivedDate = recordFilingRequest.RecordFilingRequestMessage.DocumentReceivedDate;
                recordDocketingCallbackMessage.DocumentInformationCutOffDate = recordFilingRequest.RecordFilingRequestMessage.DocumentInformationCutOffDate;
                recordDocketingCallbackMessage.DocumentSubmitter = recordFilingRequest.RecordFilingRequestMessage.DocumentSubmitter;

                recordDocketingCallbackMessage.SendingMDELocationID = new IdentificationType("COURT RECORD MDE");
                recordDocketingCallbackMessage.SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0";

                // Every callback reports filing status code "F" with the text "Filed". The
                // reviewed documents, now carrying docket IDs, and the rewritten case go back with
                // the original case type selection.
                recordDocketingCallbackMessage.FilingStatus = new FilingStatusType() { FilingStatusCode = "F", StatusDescriptionText = NiemStringHelper<TextType>.ToList("Filed") };
                recordDocketingCallbackMessage.ReviewedLeadDocument = recordDocketingMessage.ReviewedLeadDocument;
                recordDocketingCallbackMessage.ReviewedConnectedDocument = recordDocketingMessage.ReviewedConnectedDocument;
                recordDocketingCallbackMessage.Case = caseType;

                recordDocketingCallbackMessage.CaseTypeSelection = caseTypeType;

                RecordDocketingCallbackMessageType resultMessage = recordDocketingCallbackMessage;
                string result = "";
                bool sendError = false;

                try
                {
                    // A send failure doesn't abort the method. The exception text is stored on
                    // efile.SentBackResponseError, a log entry is written, result stays empty, and
                    // sendError skips the success bookkeeping below.
                    FilingReviewServiceAccess filingReviewServiceAccess = new FilingReviewServiceAccess();
                    result = filingReviewServiceAccess.NotifyDocketingComplete(resultMessage, configFile);

                }
                catch (Exception exc)
                {
                    efile.SentBackResponseError = exc.ToString();

                    EFileLogEntry sendErrorEntry = new EFileLogEntry { Action = "SendEFileBack", PartyId = user.PartyId, ApplicationPath = UtiltyMethods.GetApplicationPath() };
                    EFileLog.WriteEntry(connection, user, sendErrorEntry);
                    sendError = true;
                }


                if (!string.IsNullOrEmpty(result))
                {
                    string configSetting = ConfigurationHelper.GetSetting("deleteRecordedDocuments");
                    bool deleteRecordedDocuments = false;
                    bool.TryParse(configSetting, out deleteRecordedDocuments);
                }
                // Only a successful send records the serialized callback XML, the send-back time
                // and the response code on the e-file, and marks the log entry SUCCESS.
                if (!sendError)
                {
                    string xml = string.Empty;

                    using (StringWriter stream = new StringWriter())
                    {
                        XmlSerializer xmlSerializer = new XmlSerializer(typeof(RecordDocketingCallbackMessageType));
                        xmlSerializer.Serialize(stream, resultMessage);
                        xml = stream.ToString();
                    }

                    efile.SentXML = xml;
                    efile.SentBackDate = DateTime.Now;
                    efile.SentBackResponseCode = result;

                    ef.AddParam("Send Back eFile SUCCESS :", efile.EFileId.ToString());
                    ef.ActionResult = "SUCCESS";
                    EFileLog.UpdateEntry(connection, ef);




                }
                { Benchmark.Business.EFile eFile = DependencyInjection.BenchmarkServices.Get<Benchmark.Business.EFile>(connection, user);
                {
                    // CompleteEFile runs after both a successful and a failed send, and receives
                    // the e-file with either the success fields or SentBackResponseError filled
                    // in.
                    eFile.CompleteEFile(efile);
                }}
                return result;

            }
            catch (Exception ex)
            {
                // Failures outside the send itself, such as unreadable ReceivedXML or a missing
                // case, are logged as ERROR and return an empty string; CompleteEFile is not
                // reached for them.
                ef.ActionResult = "ERROR";
                ef.ErrorInfo = ex.ToString();
                EFileLog.UpdateEntry(connection, ef);
                return "";
            }
        }

        #endregion
    }
}
