/*
 * Turns an ECF 4.0 RecordFilingRequest into the application's eFile model and builds the receipt
 * response sent back for it. Parse is the entry point: it reads the filing type from the document
 * statuses, then calls a set of static extractors, and each one walks its own part of the request
 * (document header, criminal case charges, arrest, citation augmentation, participants and court
 * events). Many fields sit in NIEM status or identification lists, where a description or category
 * string names the entry, and two private helpers turn such lists into dictionaries keyed by the
 * lower-cased name. GetBookingNumber and GetOBTSNumber each rerun GetCharges and take the charge
 * with sequence 1, and GetCourtEvents calls GetBookingNumber again, so charge parsing runs several
 * times per Parse. GetWarrants relies on GetWarrantCharges filling a list of warrant numbers
 * through a ref parameter, where index i of that list belongs to charge i.
 */
namespace FENRIZA.Utilities.eFile
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Xml.Serialization;
    using Niem.NiemCore.v20;
    using Oasis.LegalXml.CourtFiling.v40.Ecf;
    using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
    using DocumentType = Niem.NiemCore.v20.DocumentType;

    public partial class Static
    {
        /// <summary>
        /// Empty constructor; the methods below are static and read everything from their
        /// arguments, so no instance is needed to call them.
        /// </summary>
        public Static()
        {
        }

        /// <summary>
        /// Builds one eFile from the request. Most extractors dereference
        /// RecordFilingRequestMessage and CoreFilingMessage without null checks, so the request and
        /// both of those must be present. None of the extractors writes back into the request, so
        /// the order of the initializer only affects how often work is repeated.
        /// </summary>
        public static eFile Parse(RecordFilingRequest filingRequest)
        {
            // Default kept when there are no document statuses or none is described as
            // "filingtype".
            var filingType = "new";

            // With ?. the comparison becomes null > 0, which is false, so any missing link in the
            // chain skips the lookup instead of throwing.
            if (filingRequest?.RecordFilingRequestMessage?.DocumentStatus?.Count > 0)
            {
                // The first status whose description, compared after lower-casing, reads
                // "filingtype" is used. Statuses without description text are skipped. A matching
                // status with no status text throws NullReferenceException, since ToLower is
                // called without a null check.
                var filingTypeStatus = ((DocumentType)filingRequest.RecordFilingRequestMessage).DocumentStatus.FirstOrDefault(x => x.StatusDescriptionText?.FirstOrDefault(y => y.Value != null)?.Value?.ToLower() == "filingtype");
                if (filingTypeStatus != null)
                {
                    // The text is lower-cased, so a status described "FilingType" with text
                    // "Amended" yields "amended". If the matching status has no non-null text, the
                    // ?. chain yields null and FilingType becomes null rather than "new".
                    filingType = filingTypeStatus.StatusText?.FirstOrDefault(y => y.Value != null)?.Value.ToLower();
                }
            }

            // GetBookingNumber, GetOBTSNumber and GetCourtEvents each call GetCharges internally,
            // so the charge list is rebuilt several times while this object is filled.
            return new eFile
            {
                FilingType = filingType,
                RequestId = Static.RequestId(filingRequest),
                Submitter = Static.DocumentSubmitter(filingRequest),
                DocumentFiledDate = Static.DocumentFiledDate(filingRequest),
                BookingNumber = Static.GetBookingNumber(filingRequest),
                Charges = Static.GetCharges(filingRequest),
                OtherParticipants = Static.OtherParticipants(filingRequest),
                Defendants = Static.Defendants(filingRequest),
                CourtEvents = Static.GetCourtEvents(filingRequest),
                Warrants = Static.GetWarrants(filingRequest),
                OBTSNumber = Static.GetOBTSNumber(filingRequest),
                CustodyLocation = Static.GetCustodyLocation(filingRequest),
                Citations = Static.GetCitations(filingRequest),
                ReferenceNumber = Static.GetReferenceNumber(filingRequest),
                OverrideCourtTypeCode = Static.GetOverrideCourtTypeCode(filingRequest),
                Compliances = Static.GetCompliances(filingRequest),
            };
        }

        /// <summary>
        /// Builds the receipt for a request. The sending location identification comes from the
        /// application path and a fixed string, and the profile code is a fixed URN. CaseCourt
        /// comes from EcfHelper.GetCourt on the case only when the request, its message and the
        /// core filing message all exist; otherwise it stays null, so a null request still produces
        /// a response.
        /// </summary>
        public static Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingResponse CreateFilingResponse(RecordFilingRequest request)
        {
            var response = new Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingResponse();
            response.MessageReceiptMessage = new Oasis.LegalXml.CourtFiling.v40.Message.MessageReceiptMessageType
            {
                SendingMDELocationID = new IdentificationType(Web.Static.GetApplicationPath(), "FLEPORTAL"),
                SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                CaseCourt = request?.RecordFilingRequestMessage?.CoreFilingMessage != null ? Oasis.LegalXml.CourtFiling.v40.Ecf.EcfHelper.GetCourt(request.RecordFilingRequestMessage.CoreFilingMessage.Case) : null,
            };
            return response;
        }

        /// <summary>
        /// Reads the override court type code from the criminal case's activity statuses. The
        /// message and core filing message must be non-null, while a missing CriminalCase or an
        /// empty status list just returns null. Unlike the filing type, the returned text keeps its
        /// original case.
        /// </summary>
        public static string GetOverrideCourtTypeCode(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            string overrideCourtTypeCode = null;
            var caseDetails = request.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase;

            if (caseDetails?.ActivityStatus?.Count > 0)
            {
                // The same rule as the filing-type lookup applies. The first status with the
                // matching description wins, and statuses without a description are skipped.
                var overrideStatus = caseDetails.ActivityStatus
                    .FirstOrDefault(
                    x => x.StatusDescriptionText?.FirstOrDefault(y => y.Value != null)?.Value?.ToLower() == "overridecourttypecode");
                // Takes the first non-null status text of the matching status; if the status has
                // no usable text, or nothing matches, the result stays null.
                overrideCourtTypeCode = overrideStatus?.StatusText?.FirstOrDefault(y => y.Value != null)?.Value;
            }

            return overrideCourtTypeCode;
        }

        /// <summary>
        /// Turns criminal case activity statuses described as "Compliance" into Compliance records.
        /// The text becomes ComplianceType and the first status date becomes RequiredBy. The
        /// message and core filing message must be present; a missing criminal case or empty status
        /// list yields an empty result.
        /// </summary>
        public static IQueryable<Compliance> GetCompliances(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            var compliances = new List<Compliance>();
            var caseDetails = request.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase;

            if (caseDetails?.ActivityStatus?.Count > 0)
            {
                // Every matching status is kept in document order, unlike the override lookup,
                // which stops at the first match. The description is compared ignoring case in the
                // current culture.
                var statuses = caseDetails.ActivityStatus.Where(x => string.Equals(x.StatusDescriptionText?.FirstOrDefault(y => y.Value != null)?.Value, "Compliance", StringComparison.CurrentCultureIgnoreCase)).ToList();
                foreach (var status in statuses)
                {
                    // Only the first StatusText and first StatusDate are looked at, even when that
                    // first entry holds no value.
                    var text = status.StatusText?.FirstOrDefault()?.Value;
                    var date = status.StatusDate?.FirstOrDefault()?.DateValue;

                    // Both parts are required: a status with text "Community Service" and a date
                    // becomes a record, while one with whitespace text or no date is dropped
                    // without notice.
                    if (!string.IsNullOrWhiteSpace(text) && date != null)
                    {
                        var compliance = new Compliance { ComplianceType = text, RequiredBy = (DateTime)date };
                        compliances.Add(compliance);
                    }
                }
            }

            // The list lives in memory and is only wrapped as IQueryable, so queries on the result
            // run as LINQ to Objects.
            return compliances.AsQueryable<Compliance>();
        }

        /// <summary>
        /// Reads the custody location from the first booking of the criminal case's arrest. Later
        /// bookings are ignored. The result is null when there is no arrest, booking, matching
        /// status or status text.
        /// </summary>
        public static string GetCustodyLocation(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            string custodyLocation = null;
            var caseDetails = request.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase;

            if (caseDetails?.CaseArrest != null)
            {
                if (caseDetails.CaseArrest.Booking?.Count > 0)
                {
                    var booking = caseDetails.CaseArrest.Booking?[0];
                    if (booking?.ActivityStatus != null)
                    {
                        // Only each status's first description entry is compared. If that entry's
                        // Value is null, string.Equals returns false and the status is skipped,
                        // even if a later description would match.
                        var status = booking.ActivityStatus.FirstOrDefault(x =>
                            x.StatusDescriptionText?.Count > 0 &&
                            string.Equals(x.StatusDescriptionText.FirstOrDefault().Value, "custodylocation", StringComparison.CurrentCultureIgnoreCase));
                        if (status != null)
                        {
                            if (status.StatusText?.Count > 0)
                            {
                                // The first status text wins; a null first entry leaves the
                                // location null.
                                custodyLocation = status.StatusText[0]?.Value;
                            }
                        }
                    }
                }
            }

            return custodyLocation;
        }

        /// <summary>
        /// Maps an identification list to a dictionary whose key is the first non-null category,
        /// lower-cased, and whose value is the first non-null ID. A null list returns null, and an
        /// empty list returns an empty dictionary.
        /// </summary>
        private static Dictionary<string, string> GetDictionaryFromIdentificationList(List<IdentificationType> identifications)
        {
            if (identifications == null) return null;

            // Each entry becomes a (category, id) pair; an identification with categories but no
            // IDs gives a pair with a null value that is still kept.
            var fileProperties = identifications
                .Select(x => Tuple.Create(
                    x.IdentificationCategories?.FirstOrDefault(y => y?.Value != null)?.Value?.ToLower(),
                    x.IdentificationID?.FirstOrDefault(y => y?.Value != null)?.Value)).ToList();

            // Pairs with a blank key are dropped. ToDictionary throws ArgumentException when two
            // entries share a key after lower-casing, for example categories "VIN" and "vin".
            // Example: category "CitationNumber" with ID "123" becomes key "citationnumber" mapped
            // to "123".
            return fileProperties.Where(x => !string.IsNullOrWhiteSpace(x.Item1)).ToDictionary(x => x.Item1, x => x.Item2);
        }

        /// <summary>
        /// Same shape as the identification helper, but for statuses: the key is the first non-null
        /// description, lower-cased, and the value is the first non-null status text. Null input
        /// gives null, and repeated descriptions make ToDictionary throw ArgumentException.
        /// </summary>
        private static Dictionary<string, string> GetDictionaryFromStatusList(List<StatusType> statuses)
        {
            if (statuses == null) return null;

            var fileProperties = statuses
                .Select(x => Tuple.Create(
                    x.StatusDescriptionText?.FirstOrDefault(y => y.Value != null)?.Value?.ToLower(),
                    x.StatusText?.FirstOrDefault(y => y.Value != null)?.Value)).ToList();

            return fileProperties.Where(x => !string.IsNullOrWhiteSpace(x.Item1)).ToDictionary(x => x.Item1, x => x.Item2);
        }

        /// <summary>
        /// Builds one Citation per violation in the citation case augmentation. Blood alcohol level
        /// and speeds are read once per case and copied into every citation, while the other fields
        /// come from each violation's identifications and statuses. Without an augmentation,
        /// citation or violations the result is empty.
        /// </summary>
        public static IQueryable<Citation> GetCitations(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            var citations = new List<Citation>();
            var caseDetails = request.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase;

            if (caseDetails?.CitationCaseAugmentation != null && caseDetails.CitationCaseAugmentation.Citation != null)
            {
                if (caseDetails.CitationCaseAugmentation.Citation.CitationViolation?.Count > 0)
                {
                    // decimal.TryParse uses the current culture and writes 0 on failure, so a
                    // missing or unreadable value gives a blood alcohol level of 0 rather than no
                    // value.
                    decimal.TryParse(caseDetails.CitationCaseAugmentation.CitationSubject?.PersonBloodAlcoholNumber?.Value, out var bae);

                    // Both speeds stay 0 unless the incident is a DrivingIncidentType carrying
                    // parseable values.
                    var postedSpeed = 0;
                    var actualSpeed = 0;

                    if (caseDetails.CitationCaseAugmentation.Incident is Oasis.LegalXml.CourtFiling.v40.Citation.DrivingIncidentType incident)
                    {
                        // Only the first rate and its first measure value are read for each speed.
                        var strPostedSpeed = incident.DrivingIncidentLegalSpeedRate?.FirstOrDefault()?.MeasureValues?.FirstOrDefault()?.Value;
                        var strActualSpeed = incident.DrivingIncidentRecordedSpeedRate?.FirstOrDefault()?.MeasureValues?.FirstOrDefault()?.Value;

                        if (!string.IsNullOrWhiteSpace(strPostedSpeed))
                        {
                            // int.TryParse writes 0 when it fails, so "45" gives 45 while "45 mph"
                            // or "45.5" gives 0.
                            int.TryParse(strPostedSpeed, out postedSpeed);
                        }

                        if (!string.IsNullOrWhiteSpace(strActualSpeed))
                        {
                            int.TryParse(strActualSpeed, out actualSpeed);
                        }
                    }

                    foreach (var violation in caseDetails.CitationCaseAugmentation.Citation.CitationViolation)
                    {
                        // These defaults only hold for keys that are never looked up. TryGetValue
                        // writes null to its out argument on a miss, so a missing key turns
                        // citationNumber, vin, comments and the vehicle and tag strings into null,
                        // not string.Empty.
                        var citationNumber = string.Empty;
                        var comments = string.Empty;
                        var vehicleMake = string.Empty;
                        var vehicleModel = string.Empty;
                        var vehicleColor = string.Empty;
                        var tagNumber = string.Empty;
                        var tagState = string.Empty;
                        var vin = string.Empty;
                        var crash = false;
                        var commercialVehicle = false;
                        var criminalIndicator = false;
                        var injury = false;
                        var propertyDamage = false;
                        var duiRefused = false;
                        var hazardousMaterials = false;
                        var tagExpirationYear = 0;
                        var tagExpirationMonth = 0;
                        var vehicleYear = 0;

                        // Identification keys of interest are "citationnumber" and "vin"; two
                        // identifications with the same category make the helper throw.
                        var fileProperties = GetDictionaryFromIdentificationList(violation.ActivityIdentification);
                        if (fileProperties?.Count > 0)
                        {
                            fileProperties.TryGetValue("citationnumber", out citationNumber);
                            fileProperties.TryGetValue("vin", out vin);
                        }

                        // Fallback when no identification is categorized as a citation number: the
                        // first ID of the first identification is used, whatever its category. For
                        // example, a single identification with category "TicketNo" and ID "A1"
                        // yields citation number "A1".
                        if (string.IsNullOrWhiteSpace(citationNumber))
                        {
                            citationNumber = violation.ActivityIdentification?.FirstOrDefault()?.IdentificationID?.FirstOrDefault()?.Value;
                        }

                        // Status descriptions act as keys for the flags, comments, vehicle and tag
                        // fields; statuses sharing a description make the helper throw.
                        var fileStatusProperties = GetDictionaryFromStatusList(violation.ActivityStatus);
                        if (fileStatusProperties?.Count > 0)
                        {
                            fileStatusProperties.TryGetValue("crash", out var strCrash);
                            fileStatusProperties.TryGetValue("commercialvehicle", out var strCommercialVehicle);
                            fileStatusProperties.TryGetValue("comments", out comments);
                            fileStatusProperties.TryGetValue("criminalindicator", out var strCriminalIndicator);
                            fileStatusProperties.TryGetValue("injury", out var strInjury);
                            fileStatusProperties.TryGetValue("propertydamage", out var strPropertyDamage);
                            fileStatusProperties.TryGetValue("duirefused", out var strDUIRefused);
                            fileStatusProperties.TryGetValue("hazmat", out var strHazardousMaterials);

                            // bool.TryParse accepts only "true" or "false", ignoring case and
                            // surrounding whitespace. Values such as "Y", "1" or a missing key
                            // (null) all give false.
                            bool.TryParse(strCrash, out crash);
                            bool.TryParse(strCommercialVehicle, out commercialVehicle);
                            bool.TryParse(strCriminalIndicator, out criminalIndicator);
                            bool.TryParse(strInjury, out injury);
                            bool.TryParse(strPropertyDamage, out propertyDamage);
                            bool.TryParse(strDUIRefused, out duiRefused);
                            bool.TryParse(strHazardousMaterials, out hazardousMaterials);

                            fileStatusProperties.TryGetValue("vehiclemake", out vehicleMake);
                            fileStatusProperties.TryGetValue("vehiclemodel", out vehicleModel);
                            fileStatusProperties.TryGetValue("vehiclecolor", out vehicleColor);
                            fileStatusProperties.TryGetValue("vehicleyear", out var strVehicleYear);
                            // Numeric fields follow the same rule: "2015" gives 2015, while a
                            // missing or non-numeric value gives 0. Tag expiration year and month
                            // work the same way.
                            int.TryParse(strVehicleYear, out vehicleYear);
                            fileStatusProperties.TryGetValue("tagexpirationyear", out var strTagExpirationYear);
                            int.TryParse(strTagExpirationYear, out tagExpirationYear);
                            fileStatusProperties.TryGetValue("tagexpirationmonth", out var strTagExpirationMonth);
                            int.TryParse(strTagExpirationMonth, out tagExpirationMonth);
                            fileStatusProperties.TryGetValue("tagnumber", out tagNumber);
                            fileStatusProperties.TryGetValue("tagstate", out tagState);
                        }

                        // Violation location and date come from the helpers below; the speed and
                        // blood alcohol values are the shared per-case ones.
                        var citation = new Citation
                        {
                            CitationNumber = citationNumber,
                            Crash = crash,
                            Injury = injury,
                            PropertyDamage = propertyDamage,
                            CommercialVehicle = commercialVehicle,
                            Comments = comments,
                            ViolationLocation = Static.GetCitationViolationLocation(violation),
                            BloodAlcoholLevel = bae,
                            DUIRefused = duiRefused,
                            VehicleMake = vehicleMake,
                            VehicleModel = vehicleModel,
                            VehicleColor = vehicleColor,
                            ActualSpeed = actualSpeed,
                            PostedSpeed = postedSpeed,
                            ViolationDate = Static.GetCitationViolationDate(violation),
                            TagNumber = tagNumber,
                            TagState = tagState,
                            TagExpirationYear = tagExpirationYear,
                            TagExpirationMonth = tagExpirationMonth,
                            CriminalIndicator = criminalIndicator,
                            VIN = vin,
                            VehicleYear = vehicleYear,
                            HazardousMaterials = hazardousMaterials,
                        };

                        citations.Add(citation);
                    }
                }
            }

            return citations.AsQueryable<Citation>();
        }

        /// <summary>
        /// Returns the first description text of the violation's first location, or null when there
        /// is no location or no description. A null first location is handled through ?.
        /// </summary>
        private static string GetCitationViolationLocation(IncidentType citationViolation)
        {
            string location = null;
            if (citationViolation.IncidentLocation?.Count > 0)
            {
                var incidentLocation = citationViolation.IncidentLocation.FirstOrDefault();
                if (incidentLocation?.LocationDescriptionText?.Count > 0)
                {
                    // The first description entry must be non-null here; only its Value may be
                    // null.
                    location = incidentLocation.LocationDescriptionText[0].Value;
                }
            }

            return location;
        }

        /// <summary>
        /// Returns the violation date only when the first date representation is a DateType; any
        /// other representation type, or an empty list, gives null. Later representations are never
        /// examined.
        /// </summary>
        private static DateTime? GetCitationViolationDate(IncidentType citationViolation)
        {
            DateTime? date = null;
            if (citationViolation.ActivityDateRepresentations?.Count > 0 && citationViolation.ActivityDateRepresentations[0] is DateType)
            {
                date = ((DateType)citationViolation.ActivityDateRepresentations[0]).DateValue;
            }

            return date;
        }

        /// <summary>
        /// Parses the ToString form of the first ID of the first document identification as a long.
        /// </summary>
        public static long RequestId(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            // This -1 never survives: long.TryParse writes 0 when it fails, so a missing or
            // non-numeric ID makes the method return 0.
            var requestId = -1L;
            long.TryParse(request?.RecordFilingRequestMessage?.DocumentIdentification?.FirstOrDefault()?.IdentificationID?.FirstOrDefault()?.ToString(), out requestId);
            return requestId;
        }

        /// <summary>
        /// Resolves the filing date in order: the first DocumentFiledDate, then the first
        /// DocumentPostDate, then the current local time. DateTime.MinValue marks "not found yet",
        /// so a filed date that really is MinValue is treated as missing. The message must be
        /// non-null.
        /// </summary>
        public static DateTime DocumentFiledDate(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            var filedDate = DateTime.MinValue;

            if (((DocumentType)request.RecordFilingRequestMessage).DocumentFiledDate != null && ((DocumentType)request.RecordFilingRequestMessage).DocumentFiledDate.Count > 0)
            {
                try
                {
                    // A null DateValue maps to MinValue so the post date is tried next; any
                    // exception while reading also ends as MinValue.
                    filedDate = ((DocumentType)request.RecordFilingRequestMessage).DocumentFiledDate[0].DateValue == null ? DateTime.MinValue : ((DocumentType)request.RecordFilingRequestMessage).DocumentFiledDate[0].DateValue.Value;
                }
                catch (InvalidCastException)
                {
                    filedDate = DateTime.MinValue;
                }
                catch (IndexOutOfRangeException)
                {
                    filedDate = DateTime.MinValue;
                }
                catch (Exception)
                {
                    filedDate = DateTime.MinValue;
                }
            }

            // The post date is consulted only when the filed date stayed unresolved. If its first
            // entry has a null DateValue, .Value throws InvalidOperationException, and the general
            // catch below turns that into the current time.
            if (filedDate == DateTime.MinValue && ((DocumentType)request.RecordFilingRequestMessage).DocumentPostDate != null && ((DocumentType)request.RecordFilingRequestMessage).DocumentPostDate.Count > 0)
            {
                try
                {
                    filedDate = ((DocumentType)request.RecordFilingRequestMessage).DocumentPostDate[0].DateValue.Value;
                }
                catch (InvalidCastException)
                {
                    filedDate = DateTime.Now;
                }
                catch (IndexOutOfRangeException)
                {
                    filedDate = DateTime.Now;
                }
                catch (Exception)
                {
                    filedDate = DateTime.Now;
                }
            }

            // Last fallback, reached when neither list has entries.
            if (filedDate == DateTime.MinValue)
            {
                filedDate = DateTime.Now;
            }

            return filedDate;
        }

        /// <summary>
        /// Returns null when there is no person or no license identification, an empty string when
        /// the first identification has no IDs, and otherwise that identification's first ID value.
        /// Callers can therefore tell "no license" apart from "license without a number".
        /// </summary>
        private static string GetDriverLicenseNumberFromPerson(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person)
        {
            string driverLicense = null;

            if (person != null)
            {
                if (person.PersonAugmentation?.PersonDriverLicense?.DriverLicenseIdentification?.Count > 0)
                {
                    driverLicense = person.PersonAugmentation?.PersonDriverLicense?.DriverLicenseIdentification?[0]?.IdentificationID?.Count > 0 ? person.PersonAugmentation.PersonDriverLicense.DriverLicenseIdentification[0].IdentificationID[0].Value : string.Empty;
                }
            }

            return driverLicense;
        }

        /// <summary>
        /// Same null-versus-empty rule as the license number, using the first identification's
        /// first source text as the state.
        /// </summary>
        private static string GetDriverLicenseStateFromPerson(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person)
        {
            string driverLicenseState = null;

            if (person != null)
            {
                if (person.PersonAugmentation?.PersonDriverLicense?.DriverLicenseIdentification?.Count > 0)
                {
                    driverLicenseState = person.PersonAugmentation.PersonDriverLicense.DriverLicenseIdentification[0]?.IdentificationSourceText?.Count > 0 ? person.PersonAugmentation.PersonDriverLicense.DriverLicenseIdentification[0].IdentificationSourceText[0].Value : string.Empty;
                }
            }

            return driverLicenseState;
        }

        /// <summary>
        /// Returns the expiration year only when the first expiration date's first representation
        /// is a GYear. Its string Value is returned unparsed, and any other representation gives
        /// null.
        /// </summary>
        private static string GetDriverLicenseExpirationYearFromPerson(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person)
        {
            string expirationYear = null;

            if (person?.PersonAugmentation?.PersonDriverLicense?.DriverLicenseExpirationDate?.Count > 0)
            {
                if (person.PersonAugmentation.PersonDriverLicense.DriverLicenseExpirationDate[0].DateRepresentations?.Count > 0)
                {
                    var gYear = person.PersonAugmentation.PersonDriverLicense.DriverLicenseExpirationDate[0].DateRepresentations[0] as Niem.Proxy.xsd.v20.GYear;
                    if (gYear != null)
                    {
                        expirationYear = gYear.Value;
                    }
                }
            }

            return expirationYear;
        }

        /// <summary>
        /// Reads the first commercial class code. ToString on the enum gives the member name, and a
        /// missing code gives null.
        /// </summary>
        private static string GetDriverLicenseClassFromPerson(Oasis.LegalXml.CourtFiling.v40.Ecf.PersonType person)
        {
            Niem.AnsiD20.v20.DriverLicenseClassCodeSimpleType? driverLicenseClass = person?.PersonAugmentation?.PersonDriverLicense?.DriverLicenseCommercialClassCode?.FirstOrDefault()?.Value;
            return driverLicenseClass?.ToString();
        }

        /// <summary>
        /// Splits a "type|number" string. "Cell|555" gives ("Cell", "555") and "555" gives ("",
        /// "555"). Because empty entries are removed, "|555" leaves a single part, and "a|b|c" has
        /// three, so both return the input unchanged with an empty type.
        /// </summary>
        private static Tuple<string, string> GetPhoneTypeAndNumber(string phoneNumber)
        {
            var phoneType = string.Empty;

            if (!string.IsNullOrWhiteSpace(phoneNumber) && phoneNumber.Contains("|"))
            {
                var splitNumber = phoneNumber.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries);
                if (splitNumber != null && splitNumber.Count() == 2)
                {
                    phoneType = splitNumber[0];
                    phoneNumber = splitNumber[1];
                }
            }

            return Tuple.Create<string, string>(phoneType, phoneNumber);
        }

        /// <summary>
        /// Finds a preferred language code for a person, who must not be null. It looks first for a
        /// capability text of the form "LANGUAGE|code", and falls back to the first primary
        /// language's first language code when that yields nothing.
        /// </summary>
        private static string GetPersonLangaugeCode(Niem.NiemCore.v20.PersonType person)
        {
            string languageCode = null;

            if (person.PersonCapability?.Count > 0)
            {
                // The "LANGUAGE|" prefix test is case-sensitive and culture-dependent, so
                // "language|spa" is not found.
                var capability = person.PersonCapability.FirstOrDefault(x => x?.CapabilityDescriptionText?.Any(y => y?.Value?.StartsWith("LANGUAGE|") == true) == true);
                var prefLanguage = capability?.CapabilityDescriptionText?.FirstOrDefault(x => x?.Value?.StartsWith("LANGUAGE|") == true)?.Value;

                if (!string.IsNullOrWhiteSpace(prefLanguage))
                {
                    var languageParts = prefLanguage.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries);
                    // Exactly two parts are required: "LANGUAGE| spa " gives "SPA" after trimming
                    // and upper-casing, while "LANGUAGE|a|b" is ignored and the fallback runs.
                    if (languageParts != null && languageParts.Length == 2)
                    {
                        languageCode = languageParts[1]?.Trim()?.ToUpper();
                    }
                }
            }

            if (string.IsNullOrWhiteSpace(languageCode))
            {
                ////Language code providede
                if (person.PersonPrimaryLanguage?.Count > 0)
                {
                    // The fallback value is the enum's ToString name and is not upper-cased like
                    // the capability path.
                    var language = person.PersonPrimaryLanguage[0]?.LanguageCodes?[0];
                    if (language != null)
                    {
                        languageCode = language.Value.ToString();
                    }
                }
            }

            return languageCode;
        }

        /// <summary>
        /// Converts the first document submitter with GetPerson and sets Role on the result without
        /// a null check. At least one submitter must exist.
        /// </summary>
        public static Person DocumentSubmitter(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest request)
        {
            var submitter = ((DocumentType)request.RecordFilingRequestMessage).DocumentSubmitter[0];
            var returnValue = GetPerson(submitter);
            // Role comes from the role code's Id attribute only when the submitter is a
            // CaseParticipantType with a non-empty Id; every other case yields an empty role,
            // never null.
            if (submitter is Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType && (submitter as Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType).CaseParticipantRoleCode != null && !string.IsNullOrEmpty(((Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType)submitter).CaseParticipantRoleCode.Id))
            {
                returnValue.Role = ((Oasis.LegalXml.CourtFiling.v40.Ecf.CaseParticipantType)submitter).CaseParticipantRoleCode.Id;
            }
            else
            {
                returnValue.Role = string.Empty;
            }

            return returnValue;
        }

        /// <summary>
        /// Builds warrants from two sources. First, charges carrying warrant numbers are grouped
        /// under one warrant per number. Then arrest warrants are merged in by number, adding
        /// release option, type, issue date and judge. Warrant numbers are matched ignoring case,
        /// so "W1" and "w1" become one warrant that keeps the first spelling.
        /// </summary>
        public static IQueryable<Warrant> GetWarrants(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var warrants = new List<Warrant>();
            Warrant warrant = null;
            var warrNums = new List<string>();
            // warrNums is filled in step with the returned charges, so element i of each list
            // belongs together.
            var charges = GetWarrantCharges(filingRequest, ref warrNums);
            // Grouping runs only when both lists are non-empty and equally long, which
            // GetWarrantCharges ensures by appending to both at the same time.
            if (charges != null && warrNums != null && charges.Count() > 0 && warrNums.Count() > 0 && charges.Count() == warrNums.Count())
            {
                for (var i = 0; i < charges.Count(); i++)
                {
                    var add = true;
                    var existingWarrant = default(Warrant);

                    // A linear search over the warrants built so far; it is quadratic in the
                    // number of charges, which is fine for the small counts a single filing holds.
                    foreach (var w in warrants)
                    {
                        if (string.Equals(w.WarrantNumber, warrNums.ElementAt(i), StringComparison.CurrentCultureIgnoreCase))
                        {
                            add = false;
                            existingWarrant = w;
                            break;
                        }
                    }

                    if (add)
                    {
                        // Example: charges numbered W1, W2, W1 produce warrant W1 with two charges
                        // and warrant W2 with one.
                        warrant = new Warrant();
                        warrant.WarrantNumber = warrNums.ElementAt(i);
                        var warrantCharges = new List<Charge>();
                        warrantCharges.Add(charges.ElementAt(i));
                        warrant.WarrantCharges = warrantCharges.AsQueryable<Charge>();
                        warrants.Add(warrant);
                    }
                    else if (!add && existingWarrant != null && existingWarrant.WarrantCharges != null)
                    {
                        // The charge sequence is rebuilt as a new list each time, so earlier
                        // IQueryable references to this warrant's charges do not see the added
                        // charge.
                        var currentCharges = existingWarrant.WarrantCharges.ToList();
                        currentCharges.Add(charges.ElementAt(i));
                        existingWarrant.WarrantCharges = currentCharges.AsQueryable<Charge>();
                    }
                }
            }

            // Second pass over the arrest warrants; the criminal case may be missing, but the
            // message and core filing message must exist.
            var criminalCase = filingRequest.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase;
            if (criminalCase != null)
            {
                var arrestWarrants = criminalCase.CaseArrest?.ArrestWarrant;
                if (arrestWarrants?.Count > 0)
                {
                    foreach (var arrestWarrant in arrestWarrants)
                    {
                        // Both dictionaries use lower-cased names as keys and throw on duplicate
                        // names within one arrest warrant.
                        var warrantProperties = GetDictionaryFromIdentificationList(arrestWarrant.ActivityIdentification);
                        var warrantStatuses = GetDictionaryFromStatusList(arrestWarrant.ActivityStatus);

                        if (warrantProperties?.Count > 0)
                        {
                            warrantProperties.TryGetValue("warrantnumber", out var warrantNum);
                            if (string.IsNullOrWhiteSpace(warrantNum))
                            {
                                // Fallback when no identification is categorized "warrantnumber":
                                // the first value in the dictionary, whatever its category. For
                                // example, a lone identification with category "Case" and ID "X9"
                                // makes "X9" the warrant number.
                                warrantNum = warrantProperties.Values?.FirstOrDefault();
                            }

                            if (!string.IsNullOrWhiteSpace(warrantNum))
                            {
                                // An arrest warrant whose number matches one built from charges
                                // enriches it; otherwise a new warrant with only a number is
                                // added, and no charges are attached to it here.
                                warrant = warrants.FirstOrDefault(x => string.Equals(x.WarrantNumber, warrantNum, StringComparison.CurrentCultureIgnoreCase));
                                if (warrant == null)
                                {
                                    warrant = new Warrant { WarrantNumber = warrantNum };
                                    warrants.Add(warrant);
                                }

                                if (warrant != null)
                                {
                                    if (warrantProperties.TryGetValue("releaseoption", out var releaseOption))
                                    {
                                        warrant.ReleaseOption = releaseOption;
                                    }

                                    // The warrant type comes from a status described
                                    // "warranttype"; when an arrest warrant has no statuses the
                                    // dictionary is null and the type is left untouched.
                                    if (warrantStatuses != null && warrantStatuses.TryGetValue("warranttype", out var warrantType))
                                    {
                                        warrant.WarrantType = warrantType;
                                    }

                                    // Only the first description of each court order status is
                                    // compared with "issuedby". The first matching status supplies
                                    // the issue date and, when its text is not blank, the issuing
                                    // judge.
                                    var issuedStatus = arrestWarrant.CourtOrderStatus?.FirstOrDefault(x => string.Equals("issuedby", x.StatusDescriptionText?.FirstOrDefault()?.Value, StringComparison.CurrentCultureIgnoreCase));
                                    if (issuedStatus != null)
                                    {
                                        var date = issuedStatus.StatusDate?.FirstOrDefault()?.DateValue;
                                        var val = issuedStatus.StatusText?.FirstOrDefault()?.Value;

                                        if (date != null)
                                        {
                                            warrant.IssueDate = date.Value;
                                        }

                                        if (!string.IsNullOrWhiteSpace(val))
                                        {
                                            warrant.IssuingJudge = val;
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return warrants.AsQueryable<Warrant>();
        }

        /// <summary>
        /// For criminal cases, produces one Charge for each case charge that has a warrant number
        /// and at least one activity status, and appends that number to warrNums in the same step.
        /// Charges without either are skipped, and other case types give an empty result. warrNums
        /// is appended to, not cleared, so callers pass a fresh list.
        /// </summary>
        public static IQueryable<Charge> GetWarrantCharges(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest, ref List<string> warrNums)
        {
            var charges = new List<Charge>();
            Charge charge = null;
            var eCharges = new List<Oasis.LegalXml.CourtFiling.v40.Criminal.ChargeType>();

            // Only the criminal case selection is handled; any other selection keeps the empty
            // list and the loop does nothing.
            switch (filingRequest.RecordFilingRequestMessage.CoreFilingMessage.CaseTypeSelection)
            {
                case Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CriminalCase:
                    eCharges = filingRequest.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase.CaseCharge;
                    break;
            }

            foreach (var citation in eCharges)
            {
                charge = new Charge();
                // Convert.ToInt32 throws FormatException for a non-numeric sequence ID and nothing
                // here catches it, so one such charge aborts the whole call. A charge with no
                // sequence ID gets 0.
                charge.Sequence = citation.ChargeSequenceID.Count > 0 ? Convert.ToInt32(citation.ChargeSequenceID[0].IdentificationID[0].ToString()) : 0;

                if (citation.ChargeStatute.Count > 0)
                {
                    var statute = citation.ChargeStatute[0];
                    // Each statute field is read inside its own try, so a failure falls back to
                    // "0" for the code or an empty string.
                    try
                    {
                        // Uses the ToString form of the first code identification's first ID; with
                        // no code identifications the ID is "0".
                        charge.StatuteCodeId = statute.StatuteCodeIdentification.Count > 0 ? statute.StatuteCodeIdentification[0]?.IdentificationID?.FirstOrDefault()?.ToString() : "0";
                    }
                    catch (IndexOutOfRangeException)
                    {
                        charge.StatuteCodeId = "0";
                    }
                    catch (InvalidCastException)
                    {
                        charge.StatuteCodeId = "0";
                    }
                    catch (Exception)
                    {
                        charge.StatuteCodeId = "0";
                    }

                    try
                    {
                        charge.StatuteDescription = citation.ChargeStatute.Count > 0 ? citation.ChargeStatute[0].StatuteDescriptionText?.FirstOrDefault()?.Value : string.Empty;
                    }
                    catch (IndexOutOfRangeException)
                    {
                        charge.StatuteDescription = string.Empty;
                    }
                    catch (InvalidCastException)
                    {
                        charge.StatuteDescription = string.Empty;
                    }
                    catch (Exception)
                    {
                        charge.StatuteDescription = string.Empty;
                    }

                    try
                    {
                        charge.StatuteNumber = citation.ChargeStatute.Count > 0 ? citation.ChargeStatute[0]?.StatuteOffenseIdentification?.FirstOrDefault()?.IdentificationID?.FirstOrDefault()?.ToString() : string.Empty;
                    }
                    catch (IndexOutOfRangeException)
                    {
                        charge.StatuteDescription = string.Empty;
                    }
                    catch (InvalidCastException)
                    {
                        charge.StatuteDescription = string.Empty;
                    }
                    catch (Exception)
                    {
                        charge.StatuteDescription = string.Empty;
                    }
                }

                if (citation.ChargeOffense != null)
                {
                    var incident = citation.ChargeOffense;
                    var warrNum = (string)null;

                    // Each identification's first category is compared, ignoring case, with fixed
                    // names. Later identifications of the same category overwrite earlier ones,
                    // and identifications missing IDs or categories are ignored.
                    if (incident.ActivityIdentification?.Count > 0)
                    {
                        foreach (var ident in incident.ActivityIdentification)
                        {
                            if (ident.IdentificationID != null && ident.IdentificationID.Count > 0 && ident.IdentificationCategories != null && ident.IdentificationCategories.Count > 0)
                            {
                                var title = ident.IdentificationCategories[0].Value;
                                var value = ident.IdentificationID[0].Value;

                                if (string.Equals(title, "BookingNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.BookingNumber = value;
                                }

                                if (string.Equals(title, "ArrestingCaseNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.ArrestingCaseNumber = value;
                                }

                                if (string.Equals(title, "OBTSNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.ObtsNumber = value;
                                }

                                if (string.Equals(title, "WarrantNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    warrNum = value;
                                }
                            }
                        }
                    }

                    // Without a warrant number the charge is dropped here; GetCharges handles the
                    // non-warrant charges.
                    if (!string.IsNullOrWhiteSpace(warrNum))
                    {                     
                        if (incident.ActivityStatus?.Count > 0)
                        {
                            var closureStatus = default(Niem.NiemCore.v20.StatusType);
                            // A single status is used as the closure status whatever its
                            // description. With several, the one described "chargestatus" is
                            // chosen and the bond amount is read from one described "bondamount".
                            // Statuses reaching those lambdas must have a description list, since
                            // it is read without ?.
                            if (incident.ActivityStatus.Count == 1)
                            {
                                closureStatus = incident.ActivityStatus.FirstOrDefault();
                            }
                            else
                            {
                                closureStatus = incident.ActivityStatus.FirstOrDefault(x => x.StatusDescriptionText.FirstOrDefault(y => string.Equals(y.Value, "chargestatus", StringComparison.CurrentCultureIgnoreCase)) != null);

                                var amountStatus = incident.ActivityStatus.FirstOrDefault(x => x.StatusDescriptionText.FirstOrDefault(y => string.Equals(y.Value, "bondamount", StringComparison.CurrentCultureIgnoreCase)) != null);
                                if (amountStatus != null)
                                {
                                    decimal amount;
                                    // The bond amount is parsed in the current culture: "1500.00"
                                    // gives 1500.00, and an unparseable or missing text leaves
                                    // BondAmount unchanged.
                                    if (decimal.TryParse(amountStatus.StatusText?.Count > 0 ? amountStatus.StatusText[0].Value : string.Empty, out amount))
                                    {
                                        charge.BondAmount = amount;
                                    }
                                }
                            }

                            if (closureStatus != null)
                            {
                                // The status date comes from the first date's DateValue. When that
                                // is null, the first date representation is cast to a proxy Date,
                                // and an empty date list falls back to the current time.
                                var date = closureStatus.StatusDate?.FirstOrDefault()?.DateValue;

                                if (date != null)
                                {
                                    charge.StatusDate = date.Value;
                                }
                                else
                                {
                                    charge.StatusDate = closureStatus.StatusDate != null && closureStatus.StatusDate.Count > 0 ? ((Niem.Proxy.xsd.v20.Date)closureStatus.StatusDate[0].DateRepresentations[0]).Value : DateTime.Now;
                                }
                               
                                // The status text may be "prefix|status" or the bare "W". "VOP|W"
                                // gives ChargeStatus "W" and ReopenReasonCode "V"; "X|Y" gives
                                // ChargeStatus "Y" with no reopen code; "W" or "w" gives that text
                                // itself; any other plain text such as "Open" leaves ChargeStatus
                                // unset.
                                var chargeStatusAndCode = closureStatus.StatusText?.Count > 0 ? closureStatus.StatusText[0].Value : string.Empty;
                                var splitVals = chargeStatusAndCode.Split('|');
                                if (splitVals.Length > 1 || string.Equals(chargeStatusAndCode, "W", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    if (splitVals.Length > 1)
                                    {
                                        charge.ChargeStatus = splitVals[1];
                                        // This comparison is ordinal and case-sensitive, so only
                                        // "VOP" exactly sets the reopen code.
                                        if (string.Equals(splitVals[0], "VOP"))
                                        {
                                            charge.ReopenReasonCode = "V";
                                        }
                                    }
                                    else
                                    {
                                        charge.ChargeStatus = chargeStatusAndCode;
                                    }
                                }

                                // The charge and its warrant number are appended together, which
                                // keeps the two lists the same length for GetWarrants.
                                charge.WarrantNumber = warrNum;
                                charges.Add(charge);
                                warrNums.Add(warrNum);
                            }
                        }
                    }
                }
            }

            return charges.AsQueryable<Charge>();
        }

        /// <summary>
        /// Returns the criminal case's arrest object itself, not a copy; a request without a
        /// criminal case throws NullReferenceException here.
        /// </summary>
        public static Niem.Domains.Jxdm.v40.ArrestType GetCaseArrestDetails(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var arrestDetails = new Niem.Domains.Jxdm.v40.ArrestType();
            arrestDetails = filingRequest.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase.CaseArrest;
            return arrestDetails;
        }

        /// <summary>
        /// For criminal cases, produces Charges only for case charges whose closure status holds an
        /// official court status, meaning text with no "|" and not "W". Warrant-style statuses are
        /// left to GetWarrantCharges, and charges without an offense or without statuses are not
        /// returned. Besides the warrant fields, this version also reads the statute Id, reference
        /// number, arrest location, complaint number, citation number and offense description.
        /// </summary>
        public static IQueryable<Charge> GetCharges(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var charges = new List<Charge>();
            Charge charge = null;
            var eCharges = new List<Oasis.LegalXml.CourtFiling.v40.Criminal.ChargeType>();

            switch (filingRequest.RecordFilingRequestMessage.CoreFilingMessage.CaseTypeSelection)
            {
                case Oasis.LegalXml.CourtFiling.v40.Ecf.CaseTypeSelectionType.CriminalCase:
                    eCharges = filingRequest.RecordFilingRequestMessage.CoreFilingMessage.CriminalCase.CaseCharge;
                    break;
            }

            foreach (var citation in eCharges)
            {
                charge = new Charge();
                // Same sequence rule as in GetWarrantCharges: a non-numeric ID throws
                // FormatException.
                charge.Sequence = citation.ChargeSequenceID.Count > 0 ? Convert.ToInt32(citation.ChargeSequenceID[0].IdentificationID[0].ToString()) : 0;

                if (citation.ChargeStatute.Count > 0)
                {
                    var statute = citation.ChargeStatute[0];
                    // StatuteId is set only when the statute's Id attribute parses as an int;
                    // otherwise it keeps the Charge default.
                    if (!string.IsNullOrWhiteSpace(statute.Id))
                    {
                        var parsedId = default(int);
                        if (int.TryParse(statute.Id, out parsedId))
                        {
                            charge.StatuteId = parsedId;
                        }
                    }

                    // Each chain returns the first non-empty value or falls back to "0" for the
                    // code and an empty string for the description and number. The chains test
                    // counts and nulls themselves instead of using try/catch, but the lists being
                    // counted must not be null.
                    charge.StatuteCodeId = statute.StatuteCodeIdentification.Count() > 0 && statute.StatuteCodeIdentification[0] != null && statute.StatuteCodeIdentification[0].IdentificationID.Count() > 0 && statute.StatuteCodeIdentification[0].IdentificationID[0] != null && !String.IsNullOrEmpty(statute.StatuteCodeIdentification[0].IdentificationID[0].Value) ? statute.StatuteCodeIdentification[0].IdentificationID[0].Value : "0";
                    charge.StatuteDescription = citation.ChargeStatute.Count() > 0 && citation.ChargeStatute[0] != null && citation.ChargeStatute[0].StatuteDescriptionText.Count() > 0 && citation.ChargeStatute[0].StatuteDescriptionText[0] != null && !String.IsNullOrEmpty(citation.ChargeStatute[0].StatuteDescriptionText[0].Value) ? citation.ChargeStatute[0].StatuteDescriptionText[0].Value : String.Empty;
                    charge.StatuteNumber = citation.ChargeStatute.Count() > 0 && citation.ChargeStatute[0] != null && citation.ChargeStatute[0].StatuteOffenseIdentification.Count() > 0 && citation.ChargeStatute[0].StatuteOffenseIdentification[0] != null && citation.ChargeStatute[0].StatuteOffenseIdentification[0].IdentificationID.Count() > 0 && citation.ChargeStatute[0].StatuteOffenseIdentification[0].IdentificationID[0] != null && !String.IsNullOrEmpty(citation.ChargeStatute[0].StatuteOffenseIdentification[0].IdentificationID[0].Value) ? citation.ChargeStatute[0].StatuteOffenseIdentification[0].IdentificationID[0].Value : String.Empty;
                }

                if (citation.ChargeOffense != null)
                {
                    var incident = citation.ChargeOffense;
                    if (incident.ActivityIdentification != null && incident.ActivityIdentification.Count > 0)
                    {
                        foreach (var ident in incident.ActivityIdentification)
                        {
                            if (ident.IdentificationID != null && ident.IdentificationID.Count > 0 && ident.IdentificationCategories != null && ident.IdentificationCategories.Count > 0)
                            {
                                var title = ident.IdentificationCategories[0].Value;
                                var value = ident.IdentificationID[0].Value;
                                // The first category of each identification is compared ignoring
                                // case; a later identification with the same category overwrites
                                // the earlier value.
                                if (string.Equals(title, "BookingNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.BookingNumber = value;
                                }

                                if (string.Equals(title, "ArrestingCaseNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.ArrestingCaseNumber = value;
                                }

                                if (string.Equals(title, "OBTSNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.ObtsNumber = value;
                                }

                                if (string.Equals(title, "RefNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.RefNumber = value;
                                }

                                if (string.Equals(title, "ArrestLocation", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.ArrestLocation = value;
                                }

                                if (string.Equals(title, "ComplaintNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.ComplaintNumber = value;
                                }
                                if (string.Equals(title, "CitationNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.CitationNumber = value;
                                }
                                if (string.Equals(title, "WarrantNumber", StringComparison.CurrentCultureIgnoreCase))
                                {
                                    charge.WarrantNumber = value;
                                }
                            }
                        }
                    }

                    if (incident.ActivityStatus != null && incident.ActivityStatus.Count > 0)
                    {
                        var closureStatus = default(StatusType);
                        // The closure status is chosen the same way as in GetWarrantCharges: a
                        // single status is taken as is, and with several the one described
                        // "chargestatus" is used, along with any "bondamount" status.
                        if (incident.ActivityStatus.Count == 1)
                        {
                            closureStatus = incident.ActivityStatus.FirstOrDefault();
                        }
                        else
                        {
                            closureStatus = incident.ActivityStatus.FirstOrDefault(x => x.StatusDescriptionText.FirstOrDefault(y => string.Equals(y.Value, "chargestatus", StringComparison.CurrentCultureIgnoreCase)) != null);
                            var amountStatus = incident.ActivityStatus.FirstOrDefault(x => x.StatusDescriptionText.FirstOrDefault(y => string.Equals(y.Value, "bondamount", StringComparison.CurrentCultureIgnoreCase)) != null);
                            if (amountStatus != null)
                            {
                                decimal amount;
                                if (decimal.TryParse(amountStatus.StatusText?.Count > 0 ? amountStatus.StatusText[0].Value : string.Empty, out amount))
                                {
                                    charge.BondAmount = amount;
                                }
                            }
                        }

                        if (closureStatus != null)
                        {
                            var date = closureStatus.StatusDate?.FirstOrDefault()?.DateValue;
                            if (date != null)
                            {
                                // The date fallbacks match GetWarrantCharges: DateValue first,
                                // then a cast of the first representation, then the current time.
                                charge.StatusDate = date.GetValueOrDefault();
                            }
                            else
                            {
                                charge.StatusDate = closureStatus.StatusDate != null && closureStatus.StatusDate.Count > 0 ? ((Niem.Proxy.xsd.v20.Date)closureStatus.StatusDate[0].DateRepresentations[0]).Value : DateTime.Now;
                            }

                            // Examples: "Closed" is added with ChargeStatus "Closed"; a status
                            // with no text gives an empty string, which splits into one part and
                            // is not "W", so the charge is added with an empty status; "VOP|W",
                            // "W" and "w" are excluded.
                            var chargeStatusAndCode = closureStatus.StatusText?.Count > 0 ? closureStatus.StatusText[0].Value : string.Empty;

                            ////Only set if it's officlal court status (no | and W)
                            if (chargeStatusAndCode.Split('|').Length == 1 && !string.Equals(chargeStatusAndCode, "W", StringComparison.CurrentCultureIgnoreCase))
                            {
                                charge.ChargeStatus = chargeStatusAndCode;
                                // The reopen code is cleared on charges reported as official court
                                // statuses.
                                charge.ReopenReasonCode = null;
                                charges.Add(charge);
                            }
                        }
                    }

                    // The description is set after the charge was added to the list, which still
                    // works because the list holds the same object; for a charge that was not
                    // added it has no effect.
                    if (incident.ActivityDescriptionText?.Count > 0)
                    {
                        charge.OffenseDescription = incident.ActivityDescriptionText[0]?.Value;
                    }
                }
            }

            return charges.AsQueryable<Charge>();
        }

        /// <summary>
        /// Collects defendants from two places: every respondent party in the case augmentation,
        /// and every case participant whose role code value equals "Defendant", ignoring case. Both
        /// get role "DEF". A person listed in both places appears twice. Each element must be an
        /// EntityType, and each participant a CaseParticipantType, or the casts throw
        /// InvalidCastException.
        /// </summary>
        public static IQueryable<Person> Defendants(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var caseDetails = filingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case as CaseType;
            var entities = new List<Person>();
            Person entity = null;

            var caseAugmentation = EcfHelper.GetCaseAugmentation(caseDetails);
            foreach (EntityType defendant in caseAugmentation.CaseRespondentParty)
            {
                entity = GetPerson(defendant);
                if (entity != null)
                {
                    entity.Role = "DEF";
                    entities.Add(entity);
                }
            }

            // Reset so the second loop does not start from the last entity of the first one.
            entity = null;

            var ecfCaseAugmentation = EcfHelper.GetEcfCaseAugmentation(caseDetails);
            foreach (EntityType defendant in ecfCaseAugmentation.CaseParticipant)
            {
                // The role here is read from the role code's Value, whereas DocumentSubmitter uses
                // the role code's Id.
                if (((CaseParticipantType)defendant).CaseParticipantRoleCode != null && string.Equals(((CaseParticipantType)defendant).CaseParticipantRoleCode.Value.ToString(), "Defendant", StringComparison.CurrentCultureIgnoreCase))
                {
                    entity = GetPerson(defendant);
                    if (entity != null)
                    {
                        entity.Role = "DEF";
                        entities.Add(entity);
                    }
                }
            }

            return entities.AsQueryable<Person>();
        }

        /// <summary>
        /// Returns every case participant with a role code except defendants, plaintiffs and
        /// attorneys. The role is matched on the lower-cased role value but stored with its
        /// original case. Elements that are not CaseParticipantType become null through as, and the
        /// role check then throws NullReferenceException.
        /// </summary>
        public static IQueryable<Person> OtherParticipants(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var caseDetails = filingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case as CaseType;
            var entities = new List<Person>();
            Person entity = null;
            CaseParticipantType participant = null;
            var ecfCaseAugmentation = EcfHelper.GetEcfCaseAugmentation(caseDetails);
            foreach (EntityType eParticipant in ecfCaseAugmentation.CaseParticipant)
            {
                participant = eParticipant as CaseParticipantType;
                if (participant.CaseParticipantRoleCode != null)
                {
                    // ToLower uses the current culture; a role value of "Officer" or "OFFICER"
                    // selects the officer case.
                    switch (participant.CaseParticipantRoleCode.Value.ToLower())
                    {
                        case "defendant":
                        case "plaintiff":
                        case "attorney":
                            break;

                        // Officers always get their badge number as party code, even when it is
                        // null or empty.
                        case "officer":
                            entity = GetPerson(eParticipant);
                            if (entity != null)
                            {
                                entity.Role = participant.CaseParticipantRoleCode.Value;

                                ////Officers provide a badge number not a officerid
                                entity.PartyCode = entity.BadgeNumber;

                                entities.Add(entity);
                            }

                            break;

                        case "witness":
                            entity = GetPerson(eParticipant);
                            if (entity != null)
                            {
                                entity.Role = participant.CaseParticipantRoleCode.Value;
                                // Witness-like roles take the badge number as party code only when
                                // IsOfficer reads "yes" in any case. "Y" does not match, and a
                                // null IsOfficer from GetPerson would throw.
                                if (entity.IsOfficer.ToLower() == "yes")
                                {
                                    entity.PartyCode = entity.BadgeNumber;
                                }

                                entities.Add(entity);
                            }

                            break;

                        case "complainingwitness":
                            entity = GetPerson(eParticipant);
                            if (entity != null)
                            {
                                entity.Role = participant.CaseParticipantRoleCode.Value;
                                if (entity.IsOfficer.ToLower() == "yes")
                                {
                                    entity.PartyCode = entity.BadgeNumber;
                                }

                                entities.Add(entity);
                            }

                            break;

                        case "assistingofficer":
                            entity = GetPerson(eParticipant);
                            if (entity != null)
                            {
                                entity.Role = participant.CaseParticipantRoleCode.Value;
                                if (entity.IsOfficer.ToLower() == "yes")
                                {
                                    entity.PartyCode = entity.BadgeNumber;
                                }

                                entities.Add(entity);
                            }

                            break;

                        case "reportingperson":
                            entity = GetPerson(eParticipant);
                            if (entity != null)
                            {
                                entity.Role = participant.CaseParticipantRoleCode.Value;
                                if (entity.IsOfficer.ToLower() == "yes")
                                {
                                    entity.PartyCode = entity.BadgeNumber;
                                }

                                entities.Add(entity);
                            }

                            break;

                        // Any other role is kept with its party code left as GetPerson set it.
                        default:
                            entity = GetPerson(eParticipant);
                            if (entity != null)
                            {
                                entity.Role = participant.CaseParticipantRoleCode.Value;
                                entities.Add(entity);
                            }

                            break;
                    }
                }
            }

            return entities.AsQueryable<Person>();
        }

        /// <summary>
        /// Returns the first ID of the first document identification whose categories include
        /// "refnumber", ignoring case. It returns null when none matches, and string.Empty only
        /// when there are no identifications. Each identification must have a non-null category
        /// list, since Any is called on it directly.
        /// </summary>
        private static string GetReferenceNumber(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var refNum = string.Empty;

            var docIdents = ((DocumentType)filingRequest.RecordFilingRequestMessage).DocumentIdentification;
            if (docIdents != null && docIdents.Count() > 0)
            {
                var refNumIden = docIdents.Where(x => x.IdentificationCategories.Any(y => string.Equals(y?.Value, "refnumber", StringComparison.CurrentCultureIgnoreCase))).FirstOrDefault();
                refNum = refNumIden?.IdentificationID?.FirstOrDefault()?.Value;
            }

            return refNum;
        }

        /// <summary>
        /// Returns the booking number of the charge with sequence 1 from GetCharges, which only
        /// holds charges with an official status. Without such a charge it falls back to the
        /// document identifications.
        /// </summary>
        public static string GetBookingNumber(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var bookingNum = string.Empty;

            var charges = GetCharges(filingRequest);
            var firstCharge = charges.Where(c => c.Sequence == 1).FirstOrDefault();

            // When the sequence-1 charge exists, its BookingNumber is returned even if it is null;
            // the document fallback is not tried.
            if (charges != null && firstCharge != null)
            {
                bookingNum = firstCharge.BookingNumber;
            }
            else
            {
                var documentIdents = ((DocumentType)filingRequest.RecordFilingRequestMessage).DocumentIdentification;
                if (documentIdents != null && documentIdents.Count() > 0)
                {
                    // With several document identifications, the first one categorized
                    // "bookingnumber" is used, or null if there is none.
                    if (documentIdents.Count() > 1)
                    {
                        var bookingNumIden = documentIdents.Where(x => x.IdentificationCategories.Any(y => string.Equals(y?.Value, "bookingnumber", StringComparison.CurrentCultureIgnoreCase))).FirstOrDefault();
                        bookingNum = bookingNumIden?.IdentificationID?.FirstOrDefault()?.Value;
                    }
                    else
                    {
                        // With exactly one document identification, its first ID is taken whatever
                        // its category. That is the same value RequestId parses, so a single
                        // identification serves as both request id and booking number.
                        if (documentIdents.First().IdentificationID != null && documentIdents.First().IdentificationID.Count > 0)
                        {
                            bookingNum = documentIdents.First().IdentificationID.First().Value;
                        }
                    }
                }
            }

            return bookingNum;
        }

        /// <summary>
        /// The OBTS number comes only from the charge with sequence 1 among the official-status
        /// charges; there is no document fallback, so without that charge the result is empty.
        /// </summary>
        public static string GetOBTSNumber(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var obtsNum = string.Empty;

            var charges = GetCharges(filingRequest);
            var firstCharge = charges.Where(c => c.Sequence == 1).FirstOrDefault();

            if (charges != null && firstCharge != null)
            {
                obtsNum = firstCharge.ObtsNumber;
            }

            return obtsNum;
        }

        /// <summary>
        /// Turns each schedule day of each court event into a CourtEvent. An event whose first
        /// identification ID differs from the booking number is marked as warrant related and
        /// carries that ID as its warrant number. GetBookingNumber is computed once, before the
        /// loop.
        /// </summary>
        public static IQueryable<CourtEvent> GetCourtEvents(Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile.RecordFilingRequest filingRequest)
        {
            var events = new List<CourtEvent>();

            var caseAugmentation = EcfHelper.GetCaseAugmentation(filingRequest.RecordFilingRequestMessage.CoreFilingMessage.Case);
            var bookingNum = Static.GetBookingNumber(filingRequest);
            // CaseCourtEvent is read without a null check, so the case augmentation must provide
            // the list.
            if (caseAugmentation.CaseCourtEvent.Count > 0)
            {
                foreach (Niem.Domains.Jxdm.v40.CourtEventType courtEvent in caseAugmentation.CaseCourtEvent)
                {
                    if (courtEvent.CourtEventSchedule != null && courtEvent.CourtEventSchedule.Count > 0)
                    {
                        foreach (ScheduleDayType schedule in courtEvent.CourtEventSchedule)
                        {
                            var eEvent = new CourtEvent
                            {
                                EventDate = (schedule.ScheduleDate != null && schedule.ScheduleDate.Count > 0 ? schedule.ScheduleDate[0].DateValue.Value : DateTime.Now),
                                EventDescription = (schedule.ScheduleActivityText != null && schedule.ScheduleActivityText.Count > 0 ? schedule.ScheduleActivityText[0].Value : string.Empty),
                                WarrantCaseRelated = false,
                            };

                            string warrantNum = null;

                            // Only the first ID of the first identification is considered. The
                            // identification list must be non-null, since Count() is called on it
                            // directly.
                            if (courtEvent.ActivityIdentification.Count() > 0 && courtEvent.ActivityIdentification.ElementAt(0).IdentificationID.Count() > 0 && courtEvent.ActivityIdentification.ElementAt(0).IdentificationID.ElementAt(0).Value != null)
                            {
                                warrantNum = courtEvent.ActivityIdentification.ElementAt(0).IdentificationID.ElementAt(0).Value;

                                // string.Compare is culture-sensitive and case-sensitive. With
                                // booking "B100", an event ID "B100" stays case related, while
                                // "W200" becomes warrant related with number "W200". When the
                                // booking number is empty, any event ID counts as a warrant.
                                if (!string.IsNullOrEmpty(bookingNum) && !string.IsNullOrEmpty(warrantNum) && string.Compare(warrantNum, bookingNum) == 0)
                                {
                                    eEvent.WarrantCaseRelated = false;
                                }
                                else
                                {
                                    eEvent.WarrantCaseRelated = true;
                                    eEvent.WarrantNumber = warrantNum;
                                }
                            }

                            // Missing dates were already replaced with the current time, so in
                            // practice the description is the real filter; only an explicit
                            // MinValue date is excluded by the date test.
                            if (eEvent.EventDate > DateTime.MinValue && !string.IsNullOrEmpty(eEvent.EventDescription))
                            {
                                events.Add(eEvent);
                            }
                        }
                    }
                }
            }

            return events.AsQueryable<CourtEvent>();
        }
    }
}
