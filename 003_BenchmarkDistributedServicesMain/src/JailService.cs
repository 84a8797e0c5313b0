/*
 * Exposes a WCF service for court filing, case lookup, warrant, bond and case-note operations, and
 * passes most calls on to an application service that it resolves from the IoC container at call
 * time. Most public operations follow one pattern: resolve the service, delegate to it, and on any
 * exception log through LogService, send the message to the trace manager and rethrow it as a
 * FaultException<ServiceError> that carries the full exception text. RecordFiling first writes the
 * incoming request as XML under the configured logging folder and only then delegates. GetCase
 * tries three lookups in turn until one returns a case. The private SerializeWarrantsCustom works
 * with CondenseWarrantSet to turn warrant entities into a WarrantSet XmlDocument, after merging
 * warrants that share a warrant number.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Xml;
using FENRIZA.Utilities.eFile;
using System.Resources;
using System.Reflection;
using FENRIZA.DistributedServices.Core.ErrorHandlers;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Benchmark.Application.MainModule.JailManagement;
using Benchmark.Infrastructure.CrossCutting;
using Benchmark.Infrastructure.CrossCutting.IoC;
using Benchmark.Domain.MainModule.Entities;
using System.Configuration;

using System.IO;
using System.Xml.Serialization;
using Warrant = Benchmark.Domain.MainModule.Entities.Warrant;
using Benchmark.Application.MainModule.WarrantManagement;
using SydeRen;
using Benchmark.Application.MainModule.BondManagement;
using Benchmark.Application.MainModule.ServicesManagement;
using Benchmark.Application.MainModule.CourtCaseManagement;

namespace Benchmark.DistributedServices.MainModule
{
    /// <summary>
    /// Class JailService. Implements the court filing, warrant, bond and case service operations
    /// </summary>
    [ErrorHandlerServiceBehaviorAttribute]
    [ServiceBehavior(Name = "JailService"
        , InstanceContextMode = InstanceContextMode.PerCall
        , ConcurrencyMode = ConcurrencyMode.Multiple
        , Namespace = "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0"
        , AddressFilterMode = AddressFilterMode.Any)]
    public class JailService : IJailService
    {
        #region Private Services

        /// <summary>
        /// Resolved once when the instance is built. With PerCall instancing, each incoming call
        /// gets a new JailService instance, so this resolution runs on every call, whichever
        /// operation is invoked.
        /// </summary>
        private Benchmark.Application.MainModule.JailManagement.IJailManagementService jailService = IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>();

        /// <summary>
        /// Gets a new Log Session
        /// </summary>
        /// <value>The log service.</value>
        private Benchmark.Application.Logging.ILogService _logService;

        /// <summary>
        /// Gets a new Log Session
        /// </summary>
        /// <value>The log service.</value>
        private Benchmark.Application.Logging.ILogService LogService
        {
            // Builds a logger each time it is read. The operations below read it only inside their
            // error paths, so a successful call does not touch it.
            get
            {
                // The hash code of the current InstanceContext is passed to Configure as the
                // session id, so log entries from one call instance share that id. The code reads
                // OperationContext.Current, so this property works only while a WCF operation is
                // running.
                int sessionId = OperationContext.Current.InstanceContext.GetHashCode();
                // A fresh logger is resolved and configured on every read, and the backing field
                // is overwritten each time. Callers use the returned value directly, so nothing
                // relies on the field keeping a value between reads.
                _logService = IoCFactory.Instance.CurrentContainer.Resolve<Benchmark.Application.Logging.ILogService>();
                _logService.Configure(sessionId);
                return _logService;
            }
        }
        #endregion

        #region Court Filing
        /// <summary>
        /// Record a Court Filing
        /// </summary>
        /// <param name="recordFilingRequest"></param>
        /// <returns></returns>
        public GetCaseResponse RecordFiling(RecordFilingRequest recordFilingRequest)
        {
            // Declared outside the try so that the finally block can dispose it whether
            // serialization succeeded or threw.
            System.IO.FileStream fs2 = null;
            #region Save Request To Disk

            // Requests are archived in an "xml" subfolder of the folder named by the Logging app
            // setting. If that setting is missing, Path.Combine throws ArgumentNullException here.
            // That happens before the try, so the error is neither logged nor wrapped by this
            // method.
            string logPath = Path.Combine(ConfigurationManager.AppSettings["Logging"], "xml");
            // Creates the archive folder on first use. CreateDirectory also builds any missing
            // parent folders.
            if (!Directory.Exists(logPath))
            {
                Directory.CreateDirectory(logPath);
            }

            // Archiving comes before delegation. Any failure in parsing, naming or writing is
            // logged and rethrown, and the method then ends, so the filing is not passed on to the
            // jail service when the request could not be saved.
            try
            {
                //Parse using eFile Parser
                FENRIZA.Utilities.eFile.eFile request = FENRIZA.Utilities.eFile.Static.Parse(recordFilingRequest);

                // The archive file name base is chosen in priority order: booking number, then a
                // positive request id, then reference number, then a new GUID, so a name is always
                // available. Example: an empty booking number with RequestId 512 gives the base
                // "512". A RequestId of 0 or less falls through to the reference number.
                string fileNameBase = "";
                if(!string.IsNullOrWhiteSpace(request.BookingNumber))
                {
                    fileNameBase = request.BookingNumber;
                }
                else if(request.RequestId > 0)
                {
                    fileNameBase = request.RequestId.ToString();
                }
                else if(!string.IsNullOrWhiteSpace(request.ReferenceNumber))
                {
                    fileNameBase = request.ReferenceNumber;
                }
                else
                {
                    fileNameBase = Guid.NewGuid().ToString();
                }
                // Each character that is not allowed in a file name splits the string, and the
                // pieces are joined again with underscores. So "A/B" becomes "A_B", and two
                // invalid characters in a row give two underscores.
                fileNameBase = string.Join("_", fileNameBase.Split(Path.GetInvalidFileNameChars()));
                // The current tick count is appended so that repeated filings with the same base
                // get different names. FileMode.Create below overwrites any existing file with the
                // same name.
                string fileName = string.Format("{0}_{1}.xml", fileNameBase, DateTime.Now.Ticks);
                string path = Path.Combine(logPath, fileName);

                // The target path is logged before the file is opened, so a failure to open or
                // write the file can be matched to the path.
                LogService.Logger().InfoFormat("Storing original request as XML: {0}", path);
                fs2 = new System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.Write);
                // The serializer is given the service contract's WSDL namespace as its default
                // namespace, so the archived XML uses the same namespace as the service contract.
                XmlSerializer requestSerializer = new XmlSerializer(typeof(RecordFilingRequest), "urn:oasis:names:tc:legalxml-courtfiling:wsdl:WebServiceMessagingProfile-Definitions-4.0");
                requestSerializer.Serialize(fs2, recordFilingRequest);
            }
            catch (Exception ex)
            {
                // The exception is logged and the same exception object is rethrown. Unlike the
                // delegation failures below, it is not turned into a FaultException here.
                LogService.Logger().Error("Error occured storing request", ex);
                throw ex;
            }
            finally
            {
                // Closes the archive file on both the success and the failure path. fs2 is still
                // null if parsing or name building threw before the stream was opened.
                if (fs2 != null) fs2.Dispose();
            }
            #endregion

            try
            {
                // The original request object is passed on, not the parsed eFile. The parsed form
                // was used only to choose the archive file name.
                IJailManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>();
                return service.RecordFiling(recordFilingRequest);
            }
            catch (Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                // The fault carries an empty ServiceError, and the full exception text, stack
                // trace included, becomes the fault reason sent to the client.
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Get Case Information
        /// </summary>
        /// <param name="getCaseRequest"></param>
        /// <returns></returns>
        public GetCaseResponse GetCase(GetCaseRequest getCaseRequest)
        {
            // Stays null when every lookup fails, and that null is returned to the caller instead
            // of a fault.
            GetCaseResponse response = null;
            string caseTrackingID = string.Empty;
            string bookingNumber = string.Empty;
            // Each level of the request is checked for null before it is read. A missing level
            // leaves the tracking id empty, and every lookup below then runs with an empty string.
            if ((getCaseRequest != null) && (getCaseRequest.CaseQueryMessage != null) && (getCaseRequest.CaseQueryMessage.CaseTrackingID != null))
            {
                caseTrackingID = getCaseRequest.CaseQueryMessage.CaseTrackingID.Value;
            }
            if (!string.IsNullOrEmpty(caseTrackingID))
            {
                // A tracking id in the form "caseId|bookingNumber" is split in two. For example,
                // "1234|B5678" gives caseTrackingID "1234" and bookingNumber "B5678". Any other
                // number of parts, such as "a|b|c" or a plain "1234", leaves the whole string in
                // caseTrackingID and the booking number empty.
                string[] saCaseNumbers = caseTrackingID.Split('|');
                if (saCaseNumbers != null && saCaseNumbers.Count() == 2)
                {
                    caseTrackingID = saCaseNumbers[0];
                    bookingNumber = saCaseNumbers[1];
                }
            }

            try
            {
                IJailManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>();
                // Set by TryParse. When the tracking id is not an integer, the id lookup is
                // skipped.
                int id = 0;

                #region CaseTrackingID -> CaseId

                // First attempt: a numeric tracking id is treated as the internal case id. Any
                // exception from this lookup is swallowed, so the case-number lookup still runs.
                try
                {
                    if (int.TryParse(caseTrackingID, out id))
                    {
                        response = service.GetCaseById(id);
                    }
                }
                catch (Exception)
                {
                }
                #endregion

                #region No Id Found -> SearchCaseID
                // Second attempt: the tracking id is used as a case number. This also runs when
                // the id was numeric but GetCaseById returned null or threw, so "1234" is first
                // tried as an id and then as a case number.
                if (response == null)
                {
                    try
                    {
                        string caseNumber = caseTrackingID;
                        response = service.GetCaseByCaseNumber(caseNumber);
                    }
                    catch (Exception)
                    {
                    }
                }
                #endregion

                #region No CaseNumber Found -> BookingNumber
                // Third attempt: the booking number from the piped form if there is one, otherwise
                // the whole tracking id. Example: for "1234|B5678" with no case found so far,
                // "B5678" is tried. For a plain "B5678", "B5678" itself is tried.
                if (response == null)
                {
                    try
                    {
                        if (!string.IsNullOrWhiteSpace(bookingNumber))
                        {
                            response = service.GetCaseByBookingNumber(bookingNumber);
                        }
                        else
                        {
                            response = service.GetCaseByBookingNumber(caseTrackingID);
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
                #endregion

                // Each lookup swallows its own exceptions, so the outer catch is reached only by
                // failures outside them, such as resolving the service from the container.
                return response;
            }
            catch (Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Gets case list based on last audit date
        /// </summary>
        /// <param name="getCaseListRequest"></param>
        /// <returns></returns>
        public GetCaseListResponse GetCaseList(GetCaseListRequest getCaseListRequest)
        {
            try
            {
                GetCaseListResponse response = null;

                // If the request or its query message is null, the response stays null and null is
                // returned. No error response is built in that case.
                if (getCaseListRequest?.CaseListQueryMessage != null)
                {
                    // Only the first start date of the first time range is read. Any end date and
                    // any further ranges or start dates are ignored.
                    var date = getCaseListRequest.CaseListQueryMessage.CaseListQueryTimeRange?
                        .FirstOrDefault()?.StartDate?.FirstOrDefault();
                    // A request whose query has no usable start date gets a response that carries
                    // error code "1" and the text "invalid input", instead of a fault.
                    if (date != null && date.DateValue.HasValue)
                    {
                        // The start date is passed to the audit-date query as given. The jail
                        // service decides how it filters on that date.
                        response = IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>().GetCaseListByAuditDate(date.DateValue.Value);
                    }
                    else
                    {
                        response = new GetCaseListResponse()
                        {
                            CaseListResponseMessage = new Oasis.LegalXml.CourtFiling.v40.CaseListResponse.CaseListResponseMessageType()
                            {
                                Error = new List<Oasis.LegalXml.CourtFiling.v40.Ecf.ErrorType>() { new Oasis.LegalXml.CourtFiling.v40.Ecf.ErrorType("1","invalid input")}
                            }
                        };
                    }
                }

                return response;
            }
            catch (Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Get Service Information
        /// </summary>
        /// <param name="getServiceInformationRequest"></param>
        /// <returns></returns>
        public GetServiceInformationResponse GetServiceInformation(GetServiceInformationRequest getServiceInformationRequest)
        {
            // Throws NotSupportedException on every call, whatever the request holds.
            throw new NotSupportedException();
        }

        /// <summary>
        /// Get Service Version
        /// </summary>
        /// <returns></returns>
        public string GetServiceVersion()
        {
            // Reports the version of a deployment assembly loaded from the bin folder under the
            // application base directory. This is the assembly file's version, not the version of
            // the code in this class. LoadFrom throws if the file is absent, and that exception is
            // not wrapped here.
            return Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bin\\Benchmark.DistributedServices.Deployment.dll")).GetName().Version.ToString();
        }

        /// <summary>
        /// Gets the document.
        /// </summary>
        /// <param name="getDocumentRequest">The get document request.</param>
        /// <returns>GetDocumentResponse.</returns>
        /// <exception cref="NotSupportedException"></exception>
        public GetDocumentResponse GetDocument(GetDocumentRequest getDocumentRequest)
        {
            // Throws NotSupportedException on every call. Document retrieval is not served through
            // this contract.
            throw new NotSupportedException();
        }

        /// <summary>
        /// Initializes the service settings.
        /// </summary>
        public void InitializeServiceSettings()
        {
            try
            {
                // Delegates to the service management layer. The operation takes no input and
                // returns nothing, so a caller learns of success only by the absence of a fault.
                IServiceManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IServiceManagementService>();
                service.InitializeServiceSettings();
            }
            catch (Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }


        #region Private Serialization

        /// <summary>
        /// Serializes the warrant custom.
        /// </summary>
        /// <param name="warrants">The warrants.</param>
        /// <returns>XmlDocument.</returns>
        private XmlDocument SerializeWarrantsCustom(Warrant[] warrants)
        {
            // Warrants that share a warrant number are merged first. The set then has one item per
            // distinct number, plus one per warrant without a number, and the Items array below is
            // sized to that condensed count.
            warrants = CondenseWarrantSet(warrants);
            WarrantSet ws = new WarrantSet();
            ws.Items = new WarrantType[warrants.Count()];

            // The same folder RecordFiling archives to. It is used only by the optional debug save
            // near the end and is not created here, so if it does not exist every save attempt
            // fails and is skipped.
            string logPath = Path.Combine(ConfigurationManager.AppSettings["Logging"], "xml");

            // Index into ws.Items. It advances once per condensed warrant, so items keep the order
            // of the condensed array.
            int count = 0;
            foreach (var warrant in warrants)
            {
                WarrantType wt1 = new WarrantType();

                // Two ids in a fixed order: index 0 holds the case process action id and index 1
                // the warrant number, or an empty string when the number is missing. Consumers can
                // rely on these positions.
                ActivityIdentificationIdentificationID[] activityIdentificationIdentificationID = new ActivityIdentificationIdentificationID[2];
                activityIdentificationIdentificationID[0] = new ActivityIdentificationIdentificationID();
                activityIdentificationIdentificationID[0].Value = warrant.CaseProcessActionID.ToString();
                activityIdentificationIdentificationID[1] = new ActivityIdentificationIdentificationID();
                activityIdentificationIdentificationID[1].Value = string.IsNullOrEmpty(warrant.WarrantNumber) ? string.Empty : warrant.WarrantNumber;

                // CaseNumber holds the comma-joined numbers built by CondenseWarrantSet. Empty
                // entries are dropped, so "A,,B" gives two ids. A null CaseNumber throws here.
                var cases = warrant.CaseNumber.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries);
                ActivityIdentificationIdentificationID[] caseNumbers = new ActivityIdentificationIdentificationID[cases.Count()];
                int i = 0;
                foreach (var item in cases)
                {
                    caseNumbers[i] = new ActivityIdentificationIdentificationID();
                    caseNumbers[i].Value = item;
                    i++;
                }

                // The three ActivityIdentification entries are told apart by their category text:
                // the warrant description, "CASE NUMBER(S)" and "ORIGIN". The ORIGIN entry always
                // carries two empty ids.
                ActivityIdentification ai1 = new ActivityIdentification() { IdentificationCategoryText = warrant.WarrantDescription, IdentificationID = activityIdentificationIdentificationID };
                ActivityIdentification ai2 = new ActivityIdentification() { IdentificationCategoryText = "CASE NUMBER(S)", IdentificationID = caseNumbers };
                ActivityIdentification ai3 = new ActivityIdentification()
                {
                    IdentificationCategoryText = "ORIGIN",
                    IdentificationID = new ActivityIdentificationIdentificationID[] { new ActivityIdentificationIdentificationID() { Value = "" }, new ActivityIdentificationIdentificationID() { Value = "" } }
                };
                wt1.ActivityIdentification = new ActivityIdentification[] { ai1, ai2, ai3 };

                // StatusDate index 0 holds the issue date and index 1 the modify date. Both use
                // the default ToString, so their text format follows the server's current culture.
                ActivityStatus as1 = new ActivityStatus();
                as1.StatusText = warrant.StatusCode;
                as1.StatusDate = new ActivityStatusStatusDateDate[2];
                as1.StatusDate[0] = new ActivityStatusStatusDateDate();
                as1.StatusDate[0].Value = warrant.IssueDate.ToString();
                as1.StatusDate[1] = new ActivityStatusStatusDateDate();
                as1.StatusDate[1].Value = warrant.ModifyDate.ToString();
                as1.StatusDescriptionText = warrant.StatusDescription;
                wt1.ActivityStatus = as1;

                // Each attached document becomes one disposition instrument. BinaryID index 0
                // holds the docket id and index 1 the document id, the raw content goes into
                // BinaryBase64Object, and the page sequence becomes the sequence id. A warrant
                // with no documents gets an empty array, and a null DocumentInfo throws.
                List<ActivityDispositionDispositionInstrument> docs = new List<ActivityDispositionDispositionInstrument>();
                foreach (var item in warrant.DocumentInfo)
                {
                    ActivityDispositionDispositionInstrument doc = new ActivityDispositionDispositionInstrument();
                    ActivityDispositionDispositionInstrumentDocumentBinary db = new ActivityDispositionDispositionInstrumentDocumentBinary();
                    db.BinaryID = new ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID[2];
                    db.BinaryID[0] = new ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID();
                    db.BinaryID[0].Value = item.CaseDocketID.ToString();
                    db.BinaryID[1] = new ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID();
                    db.BinaryID[1].Value = item.DocumentID.ToString();
                    db.BinaryBase64Object = item.Document;
                    doc.DocumentSequenceID = item.PageSequence.ToString();
                    doc.DocumentBinary = new ActivityDispositionDispositionInstrumentDocumentBinary[1]; doc.DocumentBinary[0] = db;
                    doc.DocumentFormatText = item.DocumentMimeType;
                    docs.Add(doc);
                }
                wt1.ActivityDisposition = docs.ToArray();

                // The order date is turned into culture-dependent text, like the status dates, and
                // wrapped in the one-element array the schema type expects.
                WarrantTypeCourtOrderRequestDate orderRequestDate = new WarrantTypeCourtOrderRequestDate();
                orderRequestDate.Date = warrant.OrderDate.ToString();

                wt1.CourtOrderRequestDate = new WarrantTypeCourtOrderRequestDate[1];
                wt1.CourtOrderRequestDate[0] = orderRequestDate;

                // Only the judge's name is filled in. The object is created twice, and the second
                // one is the one stored.
                WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial jo = new WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial();
                jo = new WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial();
                jo.PersonName = warrant.OrderedByJudge;
                wt1.CourtOrderIssuingJudicialOfficial = new WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial[1];
                wt1.CourtOrderIssuingJudicialOfficial[0] = jo;

                // The release options text goes into the single court order condition as its
                // description.
                WarrantTypeCourtOrderCondition co = new WarrantTypeCourtOrderCondition();
                co.ActivityDescriptionText = warrant.ReleaseOptions; ;
                wt1.CourtOrderCondition = new WarrantTypeCourtOrderCondition[1];
                wt1.CourtOrderCondition[0] = co;

                // The issued-to address fields go into one address entry on the designated
                // location.
                CourtOrderDesignatedLocation dl = new CourtOrderDesignatedLocation();
                dl.LocationAddress = new List<Niem.NiemCore.v20.AddressType>();
                dl.LocationAddress.Add(new Niem.NiemCore.v20.AddressType(warrant.IssuedToAddress, warrant.IssuedToAddress2, warrant.IssuedToAddressCity, warrant.IssuedToAddressState, warrant.IssuedToAddressZip));
                wt1.CourtOrderDesignatedLocation = dl;

                // The designated subject refers by "1" to the EntityPerson built below, whose Id
                // is set to "1" to match. The two values must change together.
                wt1.CourtOrderDesignatedSubject = new WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference[1];
                wt1.CourtOrderDesignatedSubject[0] = new WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference();
                wt1.CourtOrderDesignatedSubject[0].@ref = "1";

                wt1.EntityPerson = new Niem.NiemCore.v20.PersonType();
                wt1.EntityPerson.PersonName = new List<Niem.NiemCore.v20.PersonNameType>();

                Niem.NiemCore.v20.PersonNameType pn = new Niem.NiemCore.v20.PersonNameType();
                pn.PersonFullName = new List<Niem.NiemCore.v20.PersonNameTextType>();
                pn.PersonFullName.Add(new Niem.NiemCore.v20.PersonNameTextType(warrant.IssuedTo));
                wt1.EntityPerson.PersonName.Add(pn);
                wt1.EntityPerson.Id = "1";

                // A nullable date's ToString returns an empty string when it has no value, so the
                // birth date is added only when one is present.
                if (!string.IsNullOrEmpty(warrant.DateOfBirth.ToString()))
                {
                    wt1.EntityPerson.PersonBirthDate = new List<Niem.NiemCore.v20.DateType>();
                    Niem.NiemCore.v20.DateType pbd = new Niem.NiemCore.v20.DateType(warrant.DateOfBirth.GetValueOrDefault());

                    wt1.EntityPerson.PersonBirthDate.Add(pbd);
                }

                if (!string.IsNullOrEmpty(warrant.Gender))
                {
                    wt1.EntityPerson.PersonSexCode = new List<Niem.fbi.v20.SEXCodeType>();
                    Niem.fbi.v20.SEXCodeType gender = new Niem.fbi.v20.SEXCodeType();
                    // Case-insensitive match: "f" or "F" maps to F, and "m" or "M" maps to M.
                    // Anything else, including a longer word such as "Female", maps to U.
                    if (string.Compare(warrant.Gender, "F", true) == 0)
                    {
                        gender.Value = Niem.fbi.v20.SEXCodeSimpleType.F;
                    }
                    else if (string.Compare(warrant.Gender, "M", true) == 0)
                    {
                        gender.Value = Niem.fbi.v20.SEXCodeSimpleType.M;
                    }
                    else
                    {
                        gender.Value = Niem.fbi.v20.SEXCodeSimpleType.U;
                    }
                    wt1.EntityPerson.PersonSexCode.Add(gender);
                }

                if (!string.IsNullOrEmpty(warrant.HairColor))
                {
                    wt1.EntityPerson.PersonHairColor = new List<Niem.fbi.v20.HAICodeType>();
                    Niem.fbi.v20.HAICodeType hair = new Niem.fbi.v20.HAICodeType();

                    // The first three characters are parsed as the hair code's enum name,
                    // case-sensitively. Values shorter than three characters keep UNK. A
                    // three-character prefix that names no member does not keep UNK, because
                    // TryParse sets its out argument to the enum's zero value when it fails.
                    Niem.fbi.v20.HAICodeSimpleType hThree = Niem.fbi.v20.HAICodeSimpleType.UNK;
                    if (warrant.HairColor.Length >= 3)
                    {
                        Enum.TryParse(warrant.HairColor.Substring(0, 3), out hThree);
                    }
                    hair.Value = hThree;
                    wt1.EntityPerson.PersonHairColor.Add(hair);
                }

                if (!string.IsNullOrEmpty(warrant.EyeColor))
                {
                    wt1.EntityPerson.PersonEyeColor = new List<Niem.fbi.v20.EYECodeType>();
                    Niem.fbi.v20.EYECodeType eyeColor = new Niem.fbi.v20.EYECodeType();

                    // Follows the same rule as hair colour: the three-character prefix is parsed.
                    // UNK is kept only when the value is shorter than three characters, since a
                    // failed parse leaves the enum's zero value.
                    Niem.fbi.v20.EYECodeSimpleType eyeThree = Niem.fbi.v20.EYECodeSimpleType.UNK;
                    if (warrant.EyeColor.Length >= 3)
                    {
                        Enum.TryParse(warrant.EyeColor.Substring(0, 3), out eyeThree);
                    }
                    eyeColor.Value = eyeThree;
                    wt1.EntityPerson.PersonEyeColor.Add(eyeColor);
                }

                // The SSN is added as an "other identification" entry with the category text
                // "SSN".
                if (!string.IsNullOrEmpty(warrant.SSN))
                {
                    wt1.EntityPerson.PersonOtherIdentification = new List<Niem.NiemCore.v20.IdentificationType>();
                    Niem.NiemCore.v20.IdentificationType ssn = new Niem.NiemCore.v20.IdentificationType(warrant.SSN);
                    ssn.IdentificationCategories = new List<Niem.NiemCore.v20.TextType>();
                    ssn.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType("SSN"));

                    wt1.EntityPerson.PersonOtherIdentification.Add(ssn);
                }
                // A state identification entry is always added. When all three licence fields are
                // empty it has an empty category list and no id.
                wt1.EntityPerson.PersonStateIdentification = new List<Niem.NiemCore.v20.IdentificationType>();
                Niem.NiemCore.v20.IdentificationType dl1 = new Niem.NiemCore.v20.IdentificationType();

                dl1.IdentificationCategories = new List<Niem.NiemCore.v20.TextType>();
                // Categories are added in a fixed order: "DRIVER'S LICENSE" (only when there is a
                // number), then state, then class. Their positions therefore shift when a field is
                // missing. For example, a state and class without a number put the state first.
                if (!string.IsNullOrEmpty(warrant.DriversLicenseNumber))
                {
                    dl1.IdentificationID = new List<Niem.Proxy.xsd.v20.String>();
                    dl1.IdentificationID.Add(new Niem.Proxy.xsd.v20.String(warrant.DriversLicenseNumber));
                    dl1.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType("DRIVER'S LICENSE"));
                }

                if (!string.IsNullOrEmpty(warrant.DriversLicenseState))
                {
                    dl1.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType(warrant.DriversLicenseState));
                }

                if (!string.IsNullOrEmpty(warrant.DriversLicenseClass))
                {
                    dl1.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType(warrant.DriversLicenseClass));
                }

                wt1.EntityPerson.PersonStateIdentification.Add(dl1);

                // Height and weight are passed through as text and tagged with the fixed UNECE
                // unit codes CMT and KGM, meaning centimetres and kilograms. The stored values are
                // not converted or checked.
                if (!string.IsNullOrEmpty(warrant.Height))
                {
                    wt1.EntityPerson.PersonHeightMeasure = new List<Niem.NiemCore.v20.LengthMeasureType>();
                    Niem.NiemCore.v20.LengthMeasureType hm = new Niem.NiemCore.v20.LengthMeasureType();
                    hm.MeasureValues = new List<Niem.NiemCore.v20.TextType>();
                    hm.MeasureValues.Add(new Niem.NiemCore.v20.TextType(warrant.Height));
                    hm.LengthUnitCode = new Niem.UneceRec20Misc.v20.LengthCodeType();
                    hm.LengthUnitCode.Value = Niem.UneceRec20Misc.v20.LengthCodeSimpleType.CMT;
                    wt1.EntityPerson.PersonHeightMeasure.Add(hm);
                }

                if (!string.IsNullOrEmpty(warrant.Weight))
                {
                    wt1.EntityPerson.PersonWeightMeasure = new List<Niem.NiemCore.v20.WeightMeasureType>();
                    Niem.NiemCore.v20.WeightMeasureType wm = new Niem.NiemCore.v20.WeightMeasureType();
                    wm.MeasureValues = new List<Niem.NiemCore.v20.TextType>();
                    wm.MeasureValues.Add(new Niem.NiemCore.v20.TextType(warrant.Weight));
                    wm.WeightUnitCode = new Niem.UneceRec20Misc.v20.MassCodeType();
                    wm.WeightUnitCode.Value = Niem.UneceRec20Misc.v20.MassCodeSimpleType.KGM;
                    wt1.EntityPerson.PersonWeightMeasure.Add(wm);
                }

                // The identifying characteristics text is added as a single physical feature
                // category.
                if (!string.IsNullOrEmpty(warrant.IdentifyingCharacteristics))
                {
                    wt1.EntityPerson.PersonPhysicalFeature = new List<Niem.NiemCore.v20.PhysicalFeatureType>();
                    Niem.NiemCore.v20.PhysicalFeatureType pf = new Niem.NiemCore.v20.PhysicalFeatureType();
                    pf.PhysicalFeatureCategories = new List<object>();
                    pf.PhysicalFeatureCategories.Add(new Niem.NiemCore.v20.TextType(warrant.IdentifyingCharacteristics));
                    wt1.EntityPerson.PersonPhysicalFeature.Add(pf);
                }

                // Only the first character is parsed as the race code. For example, "White" tries
                // "W". The initial U is overwritten by TryParse even when parsing fails.
                if (!string.IsNullOrEmpty(warrant.Race))
                {
                    wt1.EntityPerson.PersonRace = new List<object>();
                    Niem.fbi.v20.RACCodeType race = new Niem.fbi.v20.RACCodeType();
                    Niem.fbi.v20.RACCodeSimpleType race2 = Niem.fbi.v20.RACCodeSimpleType.U;
                    Enum.TryParse(warrant.Race.Substring(0, 1), out race2);
                    race.Value = race2;
                    wt1.EntityPerson.PersonRace.Add(race);
                }

                // The first two characters are parsed as the country code. Values shorter than two
                // characters keep _UN, while a failed parse leaves the enum's zero value.
                if (!string.IsNullOrEmpty(warrant.CountryOfBirth))
                {
                    wt1.EntityPerson.PersonCitizenship = new List<Niem.Fips104.v20.CountryCodeType>();
                    Niem.Fips104.v20.CountryCodeType country = new Niem.Fips104.v20.CountryCodeType();
                    Niem.Fips104.v20.CountryCodeSimpleType country2 = Niem.Fips104.v20.CountryCodeSimpleType._UN;
                    if (warrant.CountryOfBirth.Length >= 2)
                    {
                        Enum.TryParse(warrant.CountryOfBirth.Substring(0, 2), out country2);
                    }
                    country.Value = country2;
                    wt1.EntityPerson.PersonCitizenship.Add(country);
                }

                // RequestedBy goes into the organization abbreviation, with null or empty mapped
                // to an empty string. The requester's address becomes the organization's single
                // location.
                WarrantTypeCourtOrderRequestEntity cr1 = new WarrantTypeCourtOrderRequestEntity();
                cr1.EntityOrganization = new EntityOrganization()
                {
                    OrganizationAbbreviationText = string.IsNullOrEmpty(warrant.RequestedBy) ? string.Empty : warrant.RequestedBy
                };
                cr1.EntityOrganization.OrganizationLocation = new List<Niem.NiemCore.v20.LocationType>();

                Niem.NiemCore.v20.LocationType rlt = new Niem.NiemCore.v20.LocationType();
                rlt.LocationAddress = new List<Niem.NiemCore.v20.AddressType>();
                rlt.LocationAddress.Add(new Niem.NiemCore.v20.AddressType(warrant.RequestedByAddress, warrant.RequestedByAddress2, warrant.RequestedByAddressCity, warrant.RequestedByAddressState, warrant.RequestedByAddressZip));

                cr1.EntityOrganization.OrganizationLocation.Add(rlt);

                wt1.CourtOrderRequestEntity = new WarrantTypeCourtOrderRequestEntity[1];
                wt1.CourtOrderRequestEntity[0] = cr1;

                // Stores the finished item at the running index and then advances the index.
                ws.Items[count] = wt1;
                count = count + 1;
            }

            int numberOfTries = 0;
            bool savedToFile = false;
            // Optional debug copy controlled by the SaveSerializedWarrantFiles setting, which is
            // compared case-insensitively with "true". There are up to three attempts, each with a
            // fresh tick-based file name. Failures are swallowed, so they never block the returned
            // document.
            if (string.Compare(ConfigurationManager.AppSettings["SaveSerializedWarrantFiles"], "true", true) == 0)
            {
                //Save file locally for debug only
                while (!savedToFile && numberOfTries < 3)
                {
                    try
                    {
                        using (System.IO.FileStream fs3 = new System.IO.FileStream(Path.Combine(logPath, DateTime.Now.Ticks.ToString() + "WARRANT.xml"), System.IO.FileMode.Create, System.IO.FileAccess.Write))
                        {
                            XmlSerializer serializer = new XmlSerializer(typeof(WarrantSet));
                            serializer.Serialize(fs3, ws);
                        }
                        savedToFile = true;
                    }
                    catch (Exception)
                    {
                        numberOfTries = numberOfTries + 1;
                        savedToFile = false;
                    }
                }
            }

            byte[] bytes = null;


            // The set is serialized to memory and then loaded again into an XmlDocument, so
            // callers receive a DOM instead of a stream or a string.
            XmlSerializer serializer2 = new XmlSerializer(typeof(WarrantSet));
            using (MemoryStream ms = new MemoryStream())
            {
                using (XmlWriter xw = XmlWriter.Create(ms))
                {
                    serializer2.Serialize(xw, ws);
                    bytes = ms.ToArray();
                }
            }

            XmlDocument warrantDoc = new XmlDocument();
            using (System.IO.MemoryStream ms = new System.IO.MemoryStream(bytes))
            {
                warrantDoc.Load(ms);
            }

            return warrantDoc;


        }

        /// <summary>
        /// Groups warrants by warrant number in first-seen order and returns one warrant per group,
        /// whose CaseNumber becomes the comma-joined case numbers of the whole group. Example: W1
        /// with case A, W2 with case B and W1 with case C give W1 with "A,C" and W2 with "B". The
        /// first warrant of each group is changed in place, so the caller's objects are altered. A
        /// null input array throws.
        /// </summary>
        private Warrant[] CondenseWarrantSet(Warrant[] warrants)
        {
            List<Warrant> wrntList = warrants.ToList();
            List<List<Warrant>> gpWrntList = new List<List<Warrant>>();

            foreach (var wrnt in wrntList)
            {
                // The first warrant always starts a new group. Later warrants search the existing
                // groups one by one, so the work grows with the square of the number of warrants.
                if (gpWrntList.Count() == 0)
                {
                    List<Warrant> newList = new List<Warrant>();
                    newList.Add(wrnt);
                    gpWrntList.Add(newList);
                }
                else
                {
                    bool wrntFound = false;

                    for (int i = 0; i < gpWrntList.Count(); i++)
                    {

                        // Only non-empty numbers are matched, by ordinal, case-sensitive
                        // comparison with each group's first member. Warrants without a number
                        // therefore never merge, and "w1" stays apart from "W1".
                        if (gpWrntList[i][0] != null && !string.IsNullOrEmpty(wrnt.WarrantNumber) && !string.IsNullOrEmpty(gpWrntList[i][0].WarrantNumber) &&
                           string.Equals(gpWrntList[i][0].WarrantNumber, wrnt.WarrantNumber))
                        {
                            wrntFound = true;
                            gpWrntList[i].Add(wrnt);

                            break;
                        }
                    }

                    // No group matched, either because the number is new or because it is empty,
                    // so the warrant starts its own group.
                    if (wrntFound == false)
                    {
                        List<Warrant> newList = new List<Warrant>();
                        newList.Add(wrnt);
                        gpWrntList.Add(newList);
                    }
                }
            }

            List<Warrant> retVal = new List<Warrant>();
            foreach (var wrPair in gpWrntList)
            {
                // Case numbers are joined in group order. Duplicates are repeated, so two W1
                // warrants on case A give "A,A". A null case number on a group's only member stays
                // null.
                string caseNum = string.Empty;
                int caseCount = 0;
                foreach (var wr in wrPair)
                {
                    if (caseCount == 0)
                    {
                        caseNum = wr.CaseNumber;
                    }
                    else
                    {
                        caseNum = caseNum + ',' + wr.CaseNumber;
                    }
                    caseCount++;
                }
                // The group's first warrant stands in for the whole group. Apart from the merged
                // CaseNumber, every field of the other members is dropped.
                retVal.Add(wrPair.ElementAt(0));
                retVal.Last().CaseNumber = caseNum;
            }

            return retVal.ToArray();
        }

        #endregion
        #endregion

        #region Warrants
        /// <summary>
        /// Unexecuteds the warrants.
        /// </summary>
        /// <param name="batchSize">Size of the batch.</param>
        /// <returns>XmlDocument.</returns>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public XmlDocument UnExecutedWarrants(int batchSize)
        {
            // batchSize is passed to the warrant service as given, with no range check, and the
            // service's XmlDocument is returned unchanged.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.GetUnexecutedWarrants(batchSize);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Gets Cancelled or Recalled Warrants not picked up by a vendor.
        /// </summary>
        /// <param name="batchSize">Size of the batch.</param>
        /// <returns>XmlDocument.</returns>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public XmlDocument RecalledOrCancelledWarrants(int batchSize)
        {
            // Follows the same delegate-and-fault pattern as UnExecutedWarrants, this time for
            // recalled or cancelled warrants. batchSize is again passed through unchecked.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.GetRecalledOrCancelledWarrants(batchSize);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Updates the vendor receipt warrants.
        /// </summary>
        /// <param name="sAry">The warrant numbers.</param>
        /// <returns>System.String[].</returns>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public string[] UpdateVendorReceiptOfWarrants(string[] sAry)
        {
            // The warrant number array is forwarded as it is, null included, and the returned
            // strings come straight from the service without being filtered.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.UpdateVendorReceiptForWarrantsByWarrantNumber(sAry);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Warrants the rejected.
        /// </summary>
        /// <param name="warrantNumber">The warrant number.</param>
        /// <param name="rejectedByAgencyCode">The rejected by agency code.</param>
        /// <param name="rejectedDate">The rejected date.</param>
        /// <param name="rejectedReason">The rejected reason.</param>
        /// <param name="warrantDocument">The warrant document.</param>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public bool WarrantRejected(string warrantNumber, string rejectedByAgencyCode, DateTime rejectedDate, string rejectedReason, byte[] warrantDocument)
        {
            // All arguments, including the document bytes, are forwarded unchanged, and the
            // service's boolean is returned as the result.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.WarrantRejected(warrantNumber, rejectedByAgencyCode, rejectedDate, rejectedReason, warrantDocument);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Warrants the accepted.
        /// </summary>
        /// <param name="warrantNumber">The warrant number.</param>
        /// <param name="acceptedByAgencyCode">The accepted by agency code.</param>
        /// <param name="acceptedDate">The accepted date.</param>
        /// <param name="warrantDocument">The warrant document.</param>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public bool WarrantAccepted(string warrantNumber, string acceptedByAgencyCode, DateTime acceptedDate, byte[] warrantDocument)
        {
            // Forwards the acceptance details and document unchanged and returns the service's
            // boolean.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.WarrantAccepted(warrantNumber, acceptedByAgencyCode, acceptedDate, warrantDocument);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Updates the warrant as executed or served.
        /// </summary>
        /// <param name="warrantNumber">The warrant number.</param>
        /// <param name="servedOrExecutedByAgencyCode">The served or executed by agency code.</param>
        /// <param name="servedOrExecutedDate">The served or executed date.</param>
        /// <param name="warrantDocument">The warrant document.</param>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public bool UpdateWarrantAsExecutedOrServed(string warrantNumber, string servedOrExecutedByAgencyCode, DateTime servedOrExecutedDate, byte[] warrantDocument)
        {
            // Forwards the served or executed details unchanged. The boolean result comes from the
            // warrant service.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.UpdateWarrantAsExecutedOrServed(warrantNumber, servedOrExecutedByAgencyCode, servedOrExecutedDate, warrantDocument);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        /// <summary>
        /// Updates the cancelled warrant as accepted.
        /// </summary>
        /// <param name="warrantNumber">The warrant number.</param>
        /// <param name="acceptedByAgencyCode">The accepted by agency code.</param>
        /// <param name="acceptedDate">The accepted date.</param>
        /// <param name="warrantDocument">The warrant document.</param>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public bool UpdateCancelledWarrantAsAccepted(string warrantNumber, string acceptedByAgencyCode, DateTime acceptedDate, byte[] warrantDocument)
        {
            // Forwards the acceptance of a cancelled warrant unchanged and returns the service's
            // boolean.
            try
            {
                IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                return service.UpdateCancelledWarrantAsAccepted(warrantNumber, acceptedByAgencyCode, acceptedDate, warrantDocument);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        public bool ReProcessWarrantRequest(int id, string s)
        {
            // Becomes true only when s matches the Key app setting, compared case-insensitively. A
            // null or empty s, or a missing or empty setting, leaves it false.
            bool result = false;
            if (!string.IsNullOrEmpty(s))
            {
                string key = ConfigurationManager.AppSettings["Key"];
                if (!(string.IsNullOrEmpty(key)))
                {
                    if (string.Compare(s, key, true) == 0)
                    {
                        result = true;
                    }
                }
            }

            // Only a match reaches the warrant service, and its failures are logged and faulted
            // like the other operations. A mismatch returns a plain false without logging or
            // resolving anything.
            if(result)
            {
                try
                {
                    IWarrantManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IWarrantManagementService>();
                    return service.ReProcessWarrantRequest(id);
                }
                catch (System.Exception ex)
                {
                    LogService.Logger().Error(ex.Message, ex);
                    IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                    throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
                }
            }
            else
            {
                return false;
            }
        }
        #endregion

        #region Bonds

        /// <summary>
        /// Adds the bond.
        /// </summary>
        /// <param name="bond">The bond.</param>
        /// <exception cref="System.ArgumentNullException">bond</exception>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public bool AddBond(SydeRen.BondEntity bond)
        {
            bool result = false;

            // A null bond is rejected before any service lookup. This ArgumentNullException is
            // thrown outside the try, so it is neither logged nor turned into a fault here.
            if (bond == null)
            {
                throw new ArgumentNullException("bond");
            }

            try
            {
                IBondManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IBondManagementService>();
                // The service's result is stored and returned after the try, so an exception
                // leaves result unused.
                result = service.AddBond(bond);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
            return result;
        }

        /// <summary>
        /// Gets the bonds by bond number.
        /// </summary>
        /// <param name="bondNumber">The bond number.</param>
        /// <returns>BondEntities.</returns>
        /// <exception cref="System.ServiceModel.FaultException"></exception>
        public BondEntities GetBondsByBondNumber(string bondNumber)
        {
            try
            {
                IBondManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IBondManagementService>();
                // The bond number is forwarded without a null or empty check, and the service's
                // result is returned as is.
                return service.GetBondsByBondNumber(bondNumber);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        #endregion

        #region Case
        /// <summary>
        /// Creates a case note
        /// </summary>
        /// <param name="caseId">The case identifier.</param>
        /// <param name="noteText">The note text.</param>
        /// <param name="noteDate">The note date.</param>
        /// <exception cref="System.ServiceModel.FaultException"></exception>

        public bool CreateCaseNote(int caseId, string noteText, DateTime noteDate)
        {
            try
            {
                ICourtCaseManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<ICourtCaseManagementService>();
                // The note service returns a number, and any value above zero counts as success.
                // Zero or a negative value therefore reports false instead of a fault.
                return service.CreateCaseNote(caseId, noteText, noteDate) > 0;
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }

        public bool CustodyRelease(CustodyReleaseEntity custodyRelease)
        {
            try
            {
                // The release entity is forwarded without a null check here, unlike AddBond, so a
                // null value reaches the jail service.
                IJailManagementService service = IoCFactory.Instance.CurrentContainer.Resolve<IJailManagementService>();
                return service.CustodyRelease(custodyRelease);
            }
            catch (System.Exception ex)
            {
                LogService.Logger().Error(ex.Message, ex);
                IoCFactory.Instance.CurrentContainer.Resolve<FENRIZA.Infrastructure.CrossCutting.Logging.ITraceManager>().TraceError(ex.Message);
                throw new FaultException<ServiceError>(new ServiceError(), ex.ToString());
            }
        }
        #endregion
    }
}
