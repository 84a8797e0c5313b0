/*
 * Data types for court-case payment plans, their cases, fees, schedules and transactions, plus
 * court results, court-type fee codes, document extensions, document template fields and e-filing
 * log entries. Most derive from BaseItem or BaseItemCollection and are marked for data-contract
 * serialization. A payment plan receives its child lists as JSON strings and builds typed
 * collections from them the first time they are read. AmountToPay then picks the installment
 * currently due and splits it evenly across the plan's cases, to the cent. Several other types
 * turn stored comma-separated strings into lists on each read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Script.Serialization;
using System.Runtime.Serialization;
using Newtonsoft.Json;


namespace Benchmark.Core
{

    /// <summary>
    /// One payment plan for a party. Only the JSON string members are data members, so
    /// serialization carries the raw JSON, and the typed child collections are rebuilt from it
    /// after deserializing.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CourtCasePaymentPlan : BaseItem<CourtCasePaymentPlan>
    {
        /// <summary>
        /// Caches for the collections parsed from the Json* strings. Null means the property has
        /// not been read yet, or the JSON was empty.
        /// </summary>
        private CourtCasePaymentPlanCases _courtCasePaymentPlanCases;
        private CourtCasePaymentPlanSchedules _courtCasePaymentPlanSchedules;
        private CourtCasePaymentPlanTransactions _courtCasePaymentPlanTransactions;

        [DataMember]
        public decimal AmountPaid { get; set; }
        [DataMember]
        public decimal InterestRate { get; set; }
        [DataMember]
        public string JsonPaymentPlanCases { get; set; }
        [DataMember]
        public string JsonPaymentPlanSchedules { get; set; }
        [DataMember]
        public string JsonPaymentPlanTransactions { get; set; }
        [DataMember]
        public string PartyDisplayName { get; set; }
        [DataMember]
        public int PartyId { get; set; }
        [DataMember]
        public int PaymentPlanId { get; set; }
        /// <summary>
        /// Parses JsonPaymentPlanCases once, when the cache is null and the string is non-empty,
        /// and reuses that result afterwards. It returns null when the string is null or empty.
        /// </summary>
        public CourtCasePaymentPlanCases PaymentPlanCases 
        {
            get
            {
                if (_courtCasePaymentPlanCases == null && !string.IsNullOrEmpty(JsonPaymentPlanCases))
                {
                    _courtCasePaymentPlanCases = new CourtCasePaymentPlanCases();
                    _courtCasePaymentPlanCases.AddRange(BaseItemCollection<CourtCasePaymentPlanCase>.FromJson(JsonPaymentPlanCases));
                }
                return _courtCasePaymentPlanCases;
            }
            // Assigning a collection replaces the cache, and the JSON string is then ignored.
            // Assigning null makes the next read parse the JSON again.
            set
            {
                _courtCasePaymentPlanCases = value;
            }
        }
        /// <summary>
        /// Read-only. Unlike PaymentPlanCases, this reparses when the cache is null or empty, so
        /// JSON that yields no rows is parsed again on every read. A non-empty result stays cached.
        /// </summary>
        public CourtCasePaymentPlanSchedules PaymentPlanSchedules
        {
            get
            {
                if (_courtCasePaymentPlanSchedules == null || _courtCasePaymentPlanSchedules.Count == 0)
                {
                    if (!string.IsNullOrEmpty(JsonPaymentPlanSchedules))
                    {
                        _courtCasePaymentPlanSchedules = new CourtCasePaymentPlanSchedules();
                        _courtCasePaymentPlanSchedules.AddRange(BaseItemCollection<CourtCasePaymentPlanSchedule>.FromJson(JsonPaymentPlanSchedules));
                    }
                }
                return _courtCasePaymentPlanSchedules;

            }
        }
        /// <summary>
        /// Same caching rule as PaymentPlanSchedules: rebuilt from JsonPaymentPlanTransactions
        /// while the cache is null or empty.
        /// </summary>
        public CourtCasePaymentPlanTransactions PaymentPlanTransactions
        {
            get
            {
                if (_courtCasePaymentPlanTransactions == null || _courtCasePaymentPlanTransactions.Count == 0)
                {
                    if (!string.IsNullOrEmpty(JsonPaymentPlanTransactions))
                    {
                        _courtCasePaymentPlanTransactions = new CourtCasePaymentPlanTransactions();
                        _courtCasePaymentPlanTransactions.AddRange(BaseItemCollection<CourtCasePaymentPlanTransaction>.FromJson(JsonPaymentPlanTransactions));
                    }
                }
                return _courtCasePaymentPlanTransactions;

            }
        }
        [DataMember]
        public string PaymentPlanType { get; set; }
        /// <summary>
        /// Computed on each read and not a data member. Example: TotalAmount 500.00 and AmountPaid
        /// 120.00 give 380.00. It goes negative if AmountPaid exceeds TotalAmount.
        /// </summary>
        public decimal RemainingAmount { get { return TotalAmount - AmountPaid; } }
        [DataMember]
        public bool SentToCollections { get; set; }
        [DataMember]
        public decimal SentToCollectionsAmount { get; set; }
        [DataMember]
        public DateTime SentToCollectionsDate { get; set; }
        /// <summary>
        /// Uses the current culture for both the short date and the two-decimal currency amount.
        /// </summary>
        public string SentToCollectionsMessage { get { return string.Format("Sent To Collections ({0}) ({1:C2})", SentToCollectionsDate.ToShortDateString(), SentToCollectionsAmount); } }
        [DataMember]
        public string Status { get; set; }
        [DataMember]
        public decimal TotalAmount { get; set; }

        /// <summary>
        /// Not a data member, so serialization does not carry it.
        /// </summary>
        public bool AllowPayment { get; set; }

        /// <summary>
        /// Returns the share of the current installment owed for case pCaseId, or 0 when there are
        /// no schedules, no current installment or no cases. pCaseId must match a CaseId in
        /// PaymentPlanCases, otherwise First throws.
        /// </summary>
        public decimal AmountToPay(int pCaseId)
        {
            decimal retAmount = 0.00m;

            CourtCasePaymentPlanSchedule currentSchedule = null;
            // A null schedule list comes from empty JSON. Returning early keeps Sort and the loops
            // from running on null.
            if (PaymentPlanSchedules == null) return retAmount;
            // Orders schedules by parsed due date. The loops below read PaymentPlanSchedules again
            // and get this same sorted instance, because a non-empty cache is reused.
            PaymentPlanSchedules.Sort((x) => x.PaymentDueDateDT, true);
            for (int i = 0; i < PaymentPlanSchedules.Count(); i++)
            {
                // First choice is the first schedule in sorted order with nothing paid at all.
                if (PaymentPlanSchedules[i].PaidAmount == 0.00m)
                {
                    currentSchedule = PaymentPlanSchedules[i];
                    break;
                }
            }

            if (currentSchedule == null)
            {
                // Fallback when every schedule has some payment. There is no break, so the last
                // partly paid schedule in sorted order wins, not the first. Fully paid schedules
                // are skipped.
                for (int i = 0; i < PaymentPlanSchedules.Count(); i++)
                {
                    if (PaymentPlanSchedules[i].PaidAmount < PaymentPlanSchedules[i].AmountDue)
                    {
                        currentSchedule = PaymentPlanSchedules[i];
                    }
                }
            }

            if (currentSchedule != null && PaymentPlanCases != null && PaymentPlanCases.Count() > 0)
            {
                // Example: AmountDue 100.00 over 3 cases gives even_portion 33.33,
                // remaining_fractional_portion 0.01, remaining_in_cents 1 - 1 = 0. The case at
                // index 0 owes 33.34 and the others owe 33.33, which totals 100.00.
                var even_portion = DivideWithCommonSense(currentSchedule.AmountDue, PaymentPlanCases.Count);
                var remaining_fractional_portion = currentSchedule.AmountDue - (PaymentPlanCases.Count * even_portion);
                // The minus one turns a count of leftover cents into the highest index that
                // receives one. With no leftover it is -1, so every case gets exactly
                // even_portion.
                var remaining_in_cents = Convert.ToInt32(remaining_fractional_portion * 100) - 1;

                // The extra cents go to the cases at the lowest positions in PaymentPlanCases, so
                // reordering that list changes which cases pay the extra cent.
                if (PaymentPlanCases.IndexOf(PaymentPlanCases.Where(x => x.CaseId == pCaseId).First()) <= remaining_in_cents)
                {
                    return even_portion + 0.01m;
                }
                else
                {
                    return even_portion;
                }
            }
            return retAmount;
        }

        /// <summary>
        /// Divides, rounds to three decimals away from zero, then drops the third decimal. The
        /// result is truncated to cents, never rounded up, so the leftover computed by AmountToPay
        /// is zero or positive. Example: 10 / 3 becomes 3.333, then 3.33. 10 / 4 gives "2.5",
        /// padded to "2.500", then 2.50. A divisor of zero throws DivideByZeroException.
        /// </summary>
        private decimal DivideWithCommonSense(decimal numerator, int divisor)
        {
            decimal retVal = 0;
            string result = null;

            // The invariant culture guarantees "." as the separator that the string steps below
            // search for.
            retVal = Math.Round(numerator / divisor, 3, MidpointRounding.AwayFromZero);
            result = retVal.ToString(System.Globalization.CultureInfo.InvariantCulture);

            // 5.32 -->  5.320
            if (!result.Contains(".")) result += ".000";

            var index = result.LastIndexOf(".");
            // Counts the digits after the point and pads to exactly three, so removing the last
            // character always removes the third decimal. Example: "7.1" has one digit, so two
            // zeros are needed and it becomes "7.100".
            var zeros_needed = 3 - (result.Length - 1 - index);

            for (var i = 1; i <= zeros_needed; i++)
            {
                result += "0";
            }

            // Removes the third decimal digit, leaving a value with two decimals.
            retVal = Convert.ToDecimal(result.Substring(0, (result.Length - 1)), System.Globalization.CultureInfo.InvariantCulture);

            return retVal;
        }
    }

    /// <summary>
    /// KnownType lets the data-contract serializer resolve the element type of these collections.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCasePaymentPlan))]
    public class CourtCasePaymentPlans : BaseItemCollection<CourtCasePaymentPlan> { }

    [Serializable]
    [DataContract]
    public class CourtCasePaymentPlanCase : BaseItem<CourtCasePaymentPlanCase>
    {
        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public string CaseNumber { get; set; }
        [DataMember]
        public int PaymentPlanId { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCasePaymentPlanCase))]
    public class CourtCasePaymentPlanCases : BaseItemCollection<CourtCasePaymentPlanCase> { }

    [Serializable]
    [DataContract]
    public class CourtCasePaymentPlanCaseFee : BaseItem<CourtCasePaymentPlanCaseFee>
    {
        /// <summary>
        /// Example layout: FeeCode "F1", description "Filing" and 25 outstanding render as
        /// "F1--Filing  (" plus the currency text and ")". The currency symbol follows the current
        /// culture.
        /// </summary>
        public string CaseFeeDisplayFormatted { get { return string.Format("{0}--{1}  ({2:C2})", FeeCode, FeeShortDescription, EffectiveAmountOutstanding); } }
        [DataMember]
        public int CaseFeeId { get; set; }
        [DataMember]
        public decimal EffectiveAmountOutstanding { get; set; }
        [DataMember]
        public string FeeCode { get; set; }
        [DataMember]
        public string FeeShortDescription { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCasePaymentPlanCaseFee))]
    public class CourtCasePaymentPlanCaseFees : BaseItemCollection<CourtCasePaymentPlanCaseFee> { }

    [Serializable]
    [DataContract]
    public class CourtCasePaymentPlanSchedule : BaseItem<CourtCasePaymentPlanSchedule>
    {
        [DataMember]
        public decimal AmountDue { get; set; }
        [DataMember]
        public decimal PaidAmount { get; set; }
        [DataMember]
        public string PaymentDueDate { get; set; }
        /// <summary>
        /// Parsed on each read with the current culture. A null, empty or unparseable
        /// PaymentDueDate yields DateTime.MinValue, because TryParse sets that value on failure.
        /// </summary>
        public DateTime PaymentDueDateDT
        {
            get {
                DateTime dt = DateTime.MinValue;
                if (!string.IsNullOrEmpty(PaymentDueDate))
                {
                    DateTime.TryParse(PaymentDueDate, out dt);
                }
                return dt;
            }
        }
        [DataMember]
        public int PaymentPlanScheduleId { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCasePaymentPlanSchedule))]
    public class CourtCasePaymentPlanSchedules : BaseItemCollection<CourtCasePaymentPlanSchedule> { }

    [Serializable]
    [DataContract]
    public class CourtCasePaymentPlanTransaction : BaseItem<CourtCasePaymentPlanTransaction>
    {
        [DataMember]
        public string CashierDate { get; set; }
        [DataMember]
        public long ReceiptNumber { get; set; }
        [DataMember]
        public string Status { get; set; }
        [DataMember]
        public decimal TotalPayments { get; set; }
        [DataMember]
        public int TransactionId { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CourtCasePaymentPlanTransaction))]
    public class CourtCasePaymentPlanTransactions : BaseItemCollection<CourtCasePaymentPlanTransaction> { }

    [Serializable]
    [DataContract]
    public class CourtCaseTransaction : BaseItem<CourtCaseTransaction>
    {
        /// <summary>
        /// EmitDefaultValue true makes zero IDs and amounts and a MinValue date appear in the
        /// output instead of being omitted.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int TransactionCaseID { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public decimal AppliedAmount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public DateTime CreateDate { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public long ReceiptNumber { get; set; }

    }

    [Serializable]
    [CollectionDataContract]
    public class CourtCaseTransactions : BaseItemCollection<CourtCaseTransaction> { }



    /// <summary>
    /// Recurrence settings with no serialization attributes. days is for weekly recurrences, and
    /// subType, dayNum, month, day and dayType are for monthly ones, as the grouping comments mark.
    /// </summary>
    public class CourtEventRecurrence : BaseItem<CourtEventRecurrence>
    {
        public DateTime start { get; set; }
        public DateTime end { get; set; }
        public int endNum { get; set; }
        public RecurrenceEndType endType { get; set; }
        public RecurrenceType type { get; set; }

        //weekly
        public List<System.DayOfWeek> days { get; set; }

        //monthly
        public RecurrenceSubType subType { get; set; }
        public int dayNum { get; set; }
        public int month { get; set; }

        public RecurrenceMonthDay day { get; set; }
        public RecurrenceMonthDayType dayType { get; set; }
    }

    /// <summary>
    /// None of these members has a DataMember attribute, so a data-contract serializer writes none
    /// of them. Anything added here needs that attribute to be part of the contract.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CourtTypeCourtResult : BaseItem<CourtTypeCourtResult>
    {   
        public int CourtTypeCourtResultID{get;set;}
        public int CourtTypeID{get;set;}
        public string CourtType { get; set; }
        public string CourtResultKey { get; set; }
        public string CourtResult{get;set;}
        public string CourtResultDescription{get;set;}
        public bool Disposed{get;set;}
        public bool NextEventRequired{get;set;}
        public int ProcessActionTypeID{get;set;}
        public string ProcessActionReason{get;set;}
        public string SwitchToLocation{get;set;}
        public bool ShowPleaForm{get;set;}
        public int ProcessActionNewCourtTypeID{get;set;}
        public int ProcessActionNewStatuteID{get;set;}
        public int CreateByUserID{get;set;}
        public DateTime CreateDate{get;set;}
        public int ModifyByUserID{get;set;}
        public DateTime ModifyDate{get;set;}
        public int  DisplayOrder{get;set;}

        public bool AtDisposition { get; set; }

        public string ProcessActionNewChargeInitialChargeStatus { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class CourtTypeCourtResults : BaseItemCollection<CourtTypeCourtResult> { }

    [Serializable]
    [DataContract]
    public class CaseCourtResult : BaseItem<CaseCourtResult>
    {
        [DataMember]
        public string courtResult { get; set; }
        
        [DataMember]
        public string courtResultDescription { get; set; }
        
        /// <summary>
        /// Kept as one string; its format is not parsed anywhere in this type.
        /// </summary>
        [DataMember]
        public string caseEventIds { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class CaseCourtResults : BaseItemCollection<CaseCourtResult> { }

    public class CaseCourtResultItem : BaseItem<CaseCourtResultItem>
    {
        public int caseEventId { get; set; }
        public int caseId { get; set; }
        public int eventId { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class CaseCourtResultItems : BaseItemCollection<CaseCourtResultItem> { }

    [Serializable]
    [DataContract]
    public class CourtTypeCourtResultCase : BaseItem<CourtTypeCourtResultCase>
    {
        public int courtTypeCourtResultId { get; set; }
        /// <summary>
        /// A plain List rather than CaseEventResults; this property is not a data member.
        /// </summary>
        public List<CaseEventResult> caseEvents { get; set; }
    }

    [Serializable]
    [DataContract]
    public class CaseEventResult : BaseItem<CaseEventResult>
    {
        public int caseId { get; set; }
        public int caseEventId { get; set; }
        public int eventId { get; set; }
    }
    
    
    [Serializable]
    [CollectionDataContract]
    public class CaseEventResults : BaseItemCollection<CaseEventResult> { }
    [Serializable]
    [CollectionDataContract]
    public class CourtTypeCourtResultCases : BaseItemCollection<CourtTypeCourtResultCase> { }



    [Serializable]
    [DataContract]
    public class CourtTypeFee : BaseItem<CourtTypeFee>
    {
        public int CourtTypeFeeId { get; set; }

        public int FeeId { get; set; }

        public int CourtTypeId { get; set; }

        public int SpecialUseCode { get; set; }
    }


    [Serializable]
    [CollectionDataContract]
    public class CourtTypeFees : BaseItemCollection<CourtTypeFee>
    {
        /// <summary>
        /// Every member has an explicit value, so adding a member does not shift the others.
        /// Changing a number changes what an int such as SpecialUseCode converts to.
        /// </summary>
        public enum FeeSpecialUseCode
        {
            NORMAL = 0,
            FINE = 1,
            ADDITIONALFINE = 2,
            RESTITUTION = 3,
            PARTIALPAYMENT = 4,
            AFFIDAVIT = 5,
            FAILEDTOCOMPLETETRAFFICSCHOOL = 6,
            D6LATEFEE = 7,
            REGISTRY = 8,
            SCHOOLELECTIONFEE = 9,
            NumberDefendants = 10,
            NumberSummons = 11,
            NumberPagesLisPendens = 12,
            COLLECTIONFEE = 13,
            ISSUEBONDSFEEID = 14,
            ESCROWDEPOSIT = 15,
            PAYMENTPLANCOLLECTIONFEE = 16,
            NSFCHECKFEE = 17,
            EXTENSION = 18,
            GARNISHMENT = 19,
            FILINGFEE = 20,
            INTERESTFEE = 21,
            REFUND = 22,
            OVERAGE = 23
        }
    }

    public class DocumentExtension
    {
        public string Extension { get; set; }
        public byte[] Data { get; set; }
        public string HiddenPages { get; set; }
        /// <summary>
        /// Parsed again on every read from HiddenPages. Example: "5,2,,9" gives [2, 5, 9]. Empty
        /// entries are dropped, duplicates are kept, and a non-numeric entry makes Convert.ToInt32
        /// throw FormatException.
        /// </summary>
        public List<int> HiddenPagesList
        {
            get
            {
                // Null, empty or whitespace-only input gives an empty list instead of a parse
                // error.
                if (string.IsNullOrWhiteSpace(this.HiddenPages))
                {
                    return new List<int>();
                }

                return (from p in this.HiddenPages.Split(new string[] { ",", }, StringSplitOptions.RemoveEmptyEntries)
                        select Convert.ToInt32(p)
                        into p
                        orderby p
                        select p).ToList<int>();
            }
        }
        public int PageCount { get; set; }
    }

    public class DocumentExtensionDb
    {
        public string DocumentExtension { get; set; }
        public string HiddenPages { get; set; }


    }

    [Serializable]
    [DataContract]
    public class DocumentTemplateAccess : BaseItem<DocumentTemplateAccess>
    {
        [DataMember]
        public int DocumentTemplateAccessId { get; set; }
        [DataMember]
        public bool Sign { get; set; }
        [DataMember]
        public int PartyId { get; set; }
        [DataMember]
        public string PartyDisplayName { get; set; }
        [DataMember]
        public string EditorPartyDisplayName { get; set; }
        [DataMember]
        public int EditorId { get; set; }
        [DataMember]
        public bool HasSignature { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class DocumentTemplateAccesses : BaseItemCollection<DocumentTemplateAccess> { }

    [Serializable]
    [DataContract]
    public class DocumentTemplateField : BaseItem<DocumentTemplateField>
    {
        [DataMember]
        public int DocumentTemplateFieldID { get; set; }
        [DataMember]
        public string FieldName { get; set; }
        [DataMember]
        public string FieldType { get; set; }
        /// <summary>
        /// Hidden from JavaScriptSerializer and not a data member, so only the FieldType string
        /// travels. String is the fallback when FieldType is null or not an exact, case-sensitive
        /// FieldType member name.
        /// </summary>
        [ScriptIgnore]
        public FieldType Type
        {
            get
            {
                var retVal = Benchmark.Core.FieldType.String; ;

                if (this.FieldType != null)
                {
                    // IsDefined is checked first, so Enum.Parse never sees an unknown name. A
                    // numeric string is not an enum name and falls back to String.
                    if (Enum.IsDefined(typeof(FieldType), this.FieldType))
                    {
                        retVal = (FieldType)Enum.Parse(typeof(FieldType), this.FieldType);
                    }
                }

                return retVal;
            }
        }
        [DataMember]
        public string Columns { get; set; }
        /// <summary>
        /// Splits on commas and drops empty entries without trimming. Example: "a, b" gives "a" and
        /// " b".
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public List<string> ColumnList
        {
            get
            {
                List<string> results = new List<string>();
                if (!string.IsNullOrEmpty(this.Columns))
                {
                    results = this.Columns.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries).ToList<string>();
                }
                return results;
            }
        }
        [DataMember]
        public bool Prompt { get; set; }
        [DataMember]
        public string ComboList { get; set; }

        [DataMember]
        public bool UseAsDocketCode { get; set; }

        [DataMember]
        public bool UpdateCase { get; set; }

        /// <summary>
        /// Not a data member and hidden from JavaScriptSerializer, so it is only set and read in
        /// process.
        /// </summary>
        [ScriptIgnore]
        public Dictionary<string, string> ComboListData
        {
            get;
            set;
        }

    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(DocumentTemplateField))]
    public class DocumentTemplateFields : BaseItemCollection<DocumentTemplateField> { }

    [Serializable]
    [CollectionDataContract]
    public class EFileLogEntries : BaseItemCollection<EFileLogEntry> { }

    [Serializable]
    [DataContract]
    public class EFileLogEntry : BaseItem<EFileLogEntry>
    {
        private string _actionResult = string.Empty;
        /// <summary>
        /// Collected only through AddParam and exposed only through the joined Parameters string.
        /// </summary>
        private List<string> _params = new List<string>();

        public string Action { get; set; }
        /// <summary>
        /// Stored in upper case using the current culture, so readers always see the upper-case
        /// form.
        /// </summary>
        public string ActionResult
        {
            set { _actionResult = value.ToUpper(); }
            get { return _actionResult; }
        }
        public string ApplicationPath { get; set; }
        /// <summary>
        /// Not stored: each read returns the current local time, so two reads can differ.
        /// </summary>
        public DateTime CreateDate { get { return DateTime.Now; } }
        public string DisplayName { get; set; }
        public string ErrorInfo { get; set; }
        /// <summary>
        /// Joins the parameters in the order they were added. Example: AddParam("id", 5) then
        /// AddParam("name", "x") gives "id: 5,name: x". TrimEnd strips every trailing comma,
        /// including any that end the last value itself.
        /// </summary>
        public string Parameters
        {
            get
            {
                System.Text.StringBuilder sb = new System.Text.StringBuilder();
                foreach (string parm in _params)
                {
                    sb.Append(parm);
                    sb.Append(",");
                }
                return sb.ToString().TrimEnd(",".ToCharArray());
            }
        }
        public int PartyId { get; set; }
        public int EFileID { get; set; }
        public long FilingNumber { get; set; }
        public string RawUrl { get; set; }
        public string Result { get; set; }
        public string SessionId { get; set; }
        public string Url { get; set; }
        public string UrlReferrer { get; set; }
        public string UserAgent { get; set; }
        public string UserHostAddress { get; set; }
        public string UserHostName { get; set; }
        public int EFileLogEntryId { get; set; }

        public void AddParam(string key, object val)
        {
            // Convert.ToString turns a null val into an empty string, giving "key: ".
            var param = string.Format("{0}: {1}", key, Convert.ToString(val));
            _params.Add(param);
        }
    }

    [Serializable]
    [DataContract]
    public class EFileLogSearchFilter
    {
        [DataMember]
        public string ActionName { get; set; }
        [DataMember]
        public string ActionParameters { get; set; }
        [DataMember]
        public string ActionResult { get; set; }
        [DataMember]
        public string ApplicationPath { get; set; }
        [DataMember]
        public DateTime CreatedFromDate { get; set; }
        /// <summary>
        /// Display-only text. The empty setter lets deserialization assign this data member without
        /// error, but the incoming value is discarded.
        /// </summary>
        [DataMember]
        public string CreatedRange
        {
            get
            {
                var retVal = string.Empty;
                // A MinValue bound counts as unset. An unset start shows as empty, and an unset
                // end shows as today's date. Example: both unset gives " to " followed by today's
                // short date.
                var from_date = CreatedFromDate == DateTime.MinValue
                    ? string.Empty : CreatedFromDate.ToShortDateString();
                var to_date = CreatedToDate == DateTime.MinValue
                    ? DateTime.Today.ToShortDateString() : CreatedToDate.ToShortDateString();
                retVal = string.Format("{0} to {1}", from_date, to_date);
                return retVal;
            }
            set { }
        }
        [DataMember]
        public DateTime CreatedToDate { get; set; }
        [DataMember]
        public string DisplayName { get; set; }
        [DataMember]
        public string ErrorInfo { get; set; }
        [DataMember]
        public DateTime ModifiedFromDate { get; set; }
        /// <summary>
        /// Same rules as CreatedRange, applied to the Modified dates.
        /// </summary>
        [DataMember]
        public string ModifiedRange
        {
            get
            {
                var retVal = string.Empty;
                var from_date = ModifiedFromDate == DateTime.MinValue
                    ? string.Empty : ModifiedFromDate.ToShortDateString();
                var to_date = ModifiedToDate == DateTime.MinValue
                    ? DateTime.Today.ToShortDateString() : ModifiedToDate.ToShortDateString();
                retVal = string.Format("{0} to {1}", from_date, to_date);
                return retVal;
            }
            set { }
        }
        [DataMember]
        public DateTime ModifiedToDate { get; set; }
        [DataMember]
        public int PartyId { get; set; }
        [DataMember]
        public string RawURL { get; set; }
        [DataMember]
        public string Results { get; set; }
        [DataMember]
        public string SessionId { get; set; }
        [DataMember]
        public string Url { get; set; }
        [DataMember]
        public string UrlReferrer { get; set; }
        [DataMember]
        public string UserAgent { get; set; }
        [DataMember]
        public string UserHostAddress { get; set; }
        [DataMember]
        public string UserHostName { get; set; }
        [DataMember]
        public string UserLogin { get; set; }
        [DataMember]
        public int EFileLogId { get; set; }

    }
}
