/*
 * Turns a CaseSearchFilter into a CcisCaseSearchCriteria, runs it through
 * Service.ExecuteCaseSearch, and flattens each returned case into one CaseSearchResult row per
 * party, plus attorney rows and party-less rows. PerformSearch is the hub: CasesForPartySearch and
 * SearchNew both route into it. It calls GetSearchCases, which hands each case and party to
 * GetSearchResultNoParty or GetSearchResult. Row numbers pass by ref through these calls so they
 * stay consecutive. GetTables separately reads six code tables and builds SQL insert text from
 * their active entries.
 */
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Benchmark.Data.CalsaVex.Model.DocumentTemplate;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using Benchmark.Data.CalsaVex.Model;
// using Benchmark.Data.CalsaVex.JudicialOrders.Models; (declared nowhere in the suite)
// using ExtensionHelper = Benchmark.Core.ExtensionHelper; (unused alias of a type declared nowhere)
// using Benchmark.Data.CalsaVex.AppServicesReference; (declared nowhere in the suite)

namespace Benchmark.Data.CalsaVex
{
  public partial class SeventhSearch : baseSeventh, ISearch, IDAL
  {
    /// <summary>
    /// Passes all dependencies to baseSeventh; the class itself holds no extra state.
    /// </summary>
    public SeventhSearch(IUser user, ConnectionInfo connection, ICache cache, ISession session, ISetting settings)
      : base(user, connection, cache, session, settings)
    {
    }

    public void GetTables()
    {
      // Each code table is fetched separately; only entries whose IsActive equals "Y" are turned
      // into insert text below.
      var courtTypes = Service.GetCodeTable(CodeRecordType.CaseType);
      var caseTypes = Service.GetCodeTable(CodeRecordType.CaseSubType);
      var divisions = Service.GetCodeTable(CodeRecordType.DepartmentType);
      var judges = Service.GetCodeTable(CodeRecordType.Judge);
      var eventTypes = Service.GetCodeTable(CodeRecordType.EventType);
      var docketTypes = Service.GetCodeTable(CodeRecordType.DocketType);
      // Single quotes in descriptions are doubled so the text stays inside its SQL string literal,
      // e.g. O'Neil becomes O''Neil.
      string.Join(Environment.NewLine, courtTypes.Result.Where(x => x.IsActive == "Y")
        .Select(x => string.Format("insert into tblcourttype(courttypeid, courttype, courttypedescription) values ({0}, '{1}', '{2}')", x.LocalCode, x.LocalCode, x.CodeDescription.Replace("'", "''"))));
      string.Join(Environment.NewLine, caseTypes.Result.Where(x => x.IsActive == "Y")
        .Select(x => string.Format("insert into tblcasetype(casetypeid, courttypeid, casetype, casetypedescription) values ({0}, {1}, '{2}', '{3}')", x.LocalCode, x.LocalCaseClassificationCode, x.CcisCode, x.CodeDescription.Replace("'", "''"))));
      string.Join(Environment.NewLine, divisions.Result.Where(x => x.IsActive == "Y")
        .Select(x => string.Format("insert into tbldivision(divisionid, divisioncode, divisionname) values ('{0}', '{1}', '{2}')", x.LocalCode, x.LocalCode, x.CodeDescription.Replace("'", "''"))));
      string.Join(Environment.NewLine, judges.Result.Where(x => x.IsActive == "Y")
        .Select(x =>
        {
          // Judge descriptions are split as "Last, First". With no comma, FirstName is empty, and
          // any text after a second comma is dropped.
          var parts = x.CodeDescription.Replace("'", "''").Split(',');
          var lastName = parts[0].Trim();
          var firstName = parts.Length > 1 ? parts[1].Trim() : "";
          // The name row takes its party id from SCOPE_IDENTITY() rather than from the code value
          // used in the party row.
          return string.Format(@"
            insert into tblparty(partyid, PrimaryPartyType, active, UserActive) values({0}, 'JDG', 1, 1)
            insert into tblPartyName(partyid, LastOrBusinessName, FirstName) values(SCOPE_IDENTITY(), '{1}', '{2}')",
            x.LocalCode, lastName, firstName);
        }));
      string.Join(Environment.NewLine, eventTypes.Result.Where(x => x.IsActive == "Y")
        .Select(x => string.Format("insert into tbleventtype( eventtypecode, eventtypedescription, active) values('{0}', '{1}', 1)", x.LocalCode, x.CodeDescription.Replace("'", "''"))));
      string.Join(Environment.NewLine, docketTypes.Result.Where(x => x.IsActive == "Y")
        .Select(x => string.Format("insert into tbldocketcode(docketcode, dockettext, active) values('{0}', '{1}', 1)", x.LocalCode, x.CodeDescription.Replace("'", "''"))));
    }

    /// <summary>
    /// Ignores the access flags and ids and runs an spn search on filter.SPN. ReturnCount is 0, and
    /// that value goes straight to ExecuteCaseSearch.
    /// </summary>
    public CaseSearchResults CasesForPartySearch(int loggedInPartyId, int casesForPartyId, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter, bool sealedCaseAccess, bool expungedCaseAccess, bool confidentialCaseAccess)
    {
      return PerformSearch(new CaseSearchFilter()
      {
        Type = SearchType.spn,
        search = filter.SPN,
        ReturnCount = 0
      });
    }

    public CaseSearchResults SearchNew(CaseSearchFilter filter)
    {
      return PerformSearch(filter);
    }

    /// <summary>
    /// Builds criteria in three stages: the search-type field, then the court, case type and
    /// division filters, then the party and date options. It then runs one search, or one per SPN
    /// for judge searches, and filters the flattened rows by the selected party types.
    /// </summary>
    public CaseSearchResults PerformSearch(CaseSearchFilter filter)
    {
      var results = new CaseSearchResults();

      var criteria = new CcisCaseSearchCriteria();
      // A null or blank search becomes "" so the Replace and Split calls below never run on null.
      filter.search = string.IsNullOrWhiteSpace(filter.search) ? "" : filter.search;
      switch (filter.Type)
      {
        case SearchType.newcases:

          // Sets a filing window from three months before today to today. The openedFrom and
          // openedTo values further down override it only when they are given.
          criteria.CaseFilingBeginDate = DateTime.Today.AddMonths(-3).ToString("MM/dd/yyyy");
          criteria.CaseFilingEndDate = DateTime.Today.ToString("MM/dd/yyyy");
          break;

        case SearchType.CaseBarNumber:

          // Percent signs are removed from every identifier search. The spn case below passes its
          // text through unchanged.
          criteria.BarNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseBookingNumber:

          criteria.BookingNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseNumber:

          criteria.LocalCaseNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseArrestingAgencyCaseNumber:

          criteria.ArrestingAgencyCaseNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseStateAttorneyCaseNumber:

          criteria.StateAttorneyCaseNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseCitationNumber:

          criteria.CitationNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseVehicleTagNumber:

          criteria.VehicleTagNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseDLNumber:

          criteria.DLNumber = filter.search.Replace("%", "");
          break;

        case SearchType.CaseName:

          // The input is "last|||first". For example, "A|||B" gives LastName A and FirstName B.
          // With a single part, FirstName stays null, and empty parts are discarded before
          // indexing.
          var names = filter.search.Replace("%", "").Split(new string[] { "|||" }, StringSplitOptions.RemoveEmptyEntries);
          var fName = names.Length > 1 ? names[1].Trim() : null;
          var lName = names.Length > 0 ? names[0].Trim() : null;
          criteria.FirstName = fName;
          criteria.LastName = lName;
          break;

        case SearchType.CaseOBTSNumber:

          criteria.ObtsNumber = filter.search.Replace("%", "");
          break;

        case SearchType.spn:
          criteria.SPN = filter.search;
          break;

        case SearchType.CaseJudge:
          {
            // Each comma-separated party id is matched against User.ActiveJudges by PartyId text,
            // and the matching Classification values are joined. Ids with no active judge drop
            // out, so "12,40" with only 12 active yields one value.
            var spnString = string.Join(",", filter.search.Split(',').Join(User.ActiveJudges, x => x, x => x.PartyId.ToString(), (x, y) => y.Classification));
            criteria.SPN = spnString;
            criteria.CaseCloseIndicator = "N";
          }
          break;
      }

      // The court type filter is sent only when the selected codes leave out some of the user's
      // court types, or when IsCyrovex is false. Selecting every court type therefore sends no
      // filter.
      if (!User.CourtTypes.All(x => filter.CourtTypeCodes.Contains(x.CourtTypeId.ToString())) || !IsCyrovex)
      {
        criteria.CaseClassifications = filter.CourtTypeCodes.Join(Classifications, x => x, x => x.LocalCode, (x, y) => y).ToList();
      }

      // Only the user's case types with a positive CourtTypeId in the selected court types are
      // checked. If all of those are selected and IsCyrovex is true, no sub-classification filter
      // is sent.
      if (!User.CaseTypes.Where(x => x.CourtTypeId > 0 && filter.CourtTypeCodes.Any(y => y == x.CourtTypeId.ToString())).All(x => filter.CaseTypeCodes.Contains(x.CaseTypeId.ToString())) || !IsCyrovex)
      {
        criteria.CaseSubClassifications = filter.CaseTypeCodes.Join(SubClassifications, x => x, x => x.LocalCode, (x, y) => y).ToList();
      }

      // Divisions are compared by DivisionName, not by an id, against the selected division codes.
      if (!User.Divisions.All(x => filter.DivisionCodes.Contains(x.DivisionName.ToString())) || !IsCyrovex)
      {
        criteria.Divisions = new DivisionList();
        criteria.Divisions.AddRange(filter.DivisionCodes);
      }

      // Judge searches skip all party detail and date options, so they keep only the SPN, the
      // close indicator "N" and the court, case type and division filters.
      if (filter.Type != SearchType.CaseJudge)
      {
        criteria.DateOfBirthBeginDate = filter.partyDOB?.ToString("MM/dd/yyyy");
        criteria.DateOfBirthEndDate = filter.partyDOB?.ToString("MM/dd/yyyy");
        criteria.IncludeAkaNames = filter.showAkaNames;
        criteria.IncludeAttorneys = filter.showAttorneys;
        criteria.IncludePersonDescriptors = true;
        criteria.IncludePhoneInfo = true;
        criteria.IncludePartyList = true;
        criteria.PartyRepresentationOptionType = PartyRepresentationOptionType.AllAttorneys;
        criteria.CaseCloseBeginDate = filter.closedFrom?.ToString("MM/dd/yyyy");
        criteria.CaseCloseEndDate = filter.closedTo?.ToString("MM/dd/yyyy");
        // The ?? keeps the window set by the newcases case when no openedFrom or openedTo date was
        // given.
        criteria.CaseFilingBeginDate = filter.openedFrom?.ToString("MM/dd/yyyy") ?? criteria.CaseFilingBeginDate;
        criteria.CaseFilingEndDate = filter.openedTo?.ToString("MM/dd/yyyy") ?? criteria.CaseFilingEndDate;
      }

      criteria.IncludeJudges = filter.showJudges;

      IEnumerable<CcisCaseResultItem> result = null;
      // If a judge search resolves to no SPN, result stays null and an empty CaseSearchResults is
      // returned.
      if (filter.Type != SearchType.CaseJudge)
      {
        result = Service.ExecuteCaseSearch(Role, null, filter.ReturnCount, criteria).Result;
      }
      else if (!string.IsNullOrWhiteSpace(criteria.SPN))
      {
        // SelectMany runs lazily, and all its calls share one criteria object. Each element sets
        // criteria.SPN just before its own search, so each call runs on its own judge SPN. A
        // missing reply or Result adds nothing.
        result = criteria.SPN.Split(',').SelectMany(x =>
        {
          criteria.SPN = x;
          var ret = Service.ExecuteCaseSearch(Role, null, filter.ReturnCount, criteria);
          if (ret == null || ret.Result == null)
          {
            return new List<CcisCaseResultItem>();
          }

          return ret.Result;
        });
      }

      if (result != null)
      {
        var partyTypesToInclude = new List<string>();

        if (filter.showAttorneys)
        {
          partyTypesToInclude.Add("Attorney");
        }

        if (filter.showJudges)
        {
          partyTypesToInclude.Add("Judge");
        }

        if (filter.showDefendants)
        {
          partyTypesToInclude.Add("Defendant");
        }

        if (filter.showPlaintiffs)
        {
          partyTypesToInclude.Add("Plaintiff");
        }

        // Row numbers start at 1, and GetSearchCases advances this counter.
        int i = 1;
        IEnumerable<CaseSearchResult> res = null;
        res = GetSearchCases(result, filter, ref i);
        // If none or all four party types are selected, every row passes. Otherwise a row passes
        // if it is a flagged defendant or plaintiff that was asked for, or if its CasePartyType
        // contains a selected label, ignoring case. For example, with only showAttorneys set, only
        // rows whose type contains "Attorney" remain.
        res = from x in res where !(partyTypesToInclude.Count != 4 && partyTypesToInclude.Count != 0) || (filter.showDefendants && x.DefendantParty) || (filter.showPlaintiffs && x.PlaintiffParty) || partyTypesToInclude.Any(y => x.CasePartyType != null && x.CasePartyType.IndexOf(y, StringComparison.CurrentCultureIgnoreCase) >= 0) select x;

        results.AddRange(res);
      }

      return results;
    }

    /// <summary>
    /// Pairs each non-null case with each of its parties along with the party's index. A case
    /// without a PartyList gets one placeholder with index -1, which yields a party-less row.
    /// </summary>
    private IEnumerable<CaseSearchResult> GetSearchCases(IEnumerable<CcisCaseResultItem> result, CaseSearchFilter filter, ref int i)
    {
      // A ref parameter cannot be used inside a lambda, so the counter is copied here and written
      // back after ToList has forced every row to be built.
      int rowNumber = i;

      var cases = result.Where(x => x != null).SelectMany(x => x.PartyList == null ? new[] { new { c = x, p = new CcisParty(), index = -1 } } : x.PartyList.Select((y, index) => new { c = x, p = y, index })).SelectMany(x =>
      {
        var results = new List<CaseSearchResult>();
        Benchmark.Data.CalsaVex.Model.DocumentTemplate.DocCourtCaseParty pt = null;
        if (x.index >= 0)
        {
          // The party row is built only when GetCaseParty returns a value. A null result adds no
          // row for that party.
          pt = InternalService.Case.GetCaseParty(x.p, IntConvert(x.c.CaseTrackingID));
        }
        else
        {
          results.Add(GetSearchResultNoParty(x.c, ref rowNumber));
        }
        if (pt != null)
        {
          // Defendant and plaintiff status come from party flags with the codes "VC-FPD" and
          // "VC-FPP", compared without regard to case.
          bool isDefendant = x.p.PartyFlags?.Any(y => String.Equals(y.CcisCode, "VC-FPD", StringComparison.CurrentCultureIgnoreCase)) == true;
          bool isPlaintiff = x.p.PartyFlags?.Any(y => String.Equals(y.CcisCode, "VC-FPP", StringComparison.CurrentCultureIgnoreCase)) == true;

          results.Add(GetSearchResult(User, pt.CasePartyType, pt.Party, x.c, ref rowNumber, false, isDefendant, isPlaintiff));
          // SPN searches never add attorney rows. Other searches add one right after the party
          // row, with attorney set to true and both role flags false.
          if (pt.AttParty != null && filter.Type != SearchType.spn)
          {
            results.Add(GetSearchResult(User, pt.AttParty.PartyType, pt.AttParty, x.c, ref rowNumber, true));
          }
        }
        return results;
      }).ToList();
      i = rowNumber;
      return cases;
    }

    /// <summary>
    /// Builds a row for a case without parties: PartyId is 0, DisplayName is the case style, and
    /// CaseStatus and CourtType are read through x.IsNull.
    /// </summary>
    private CaseSearchResult GetSearchResultNoParty(CcisCaseResultItem x, ref int i)
    {
      var result = new CaseSearchResult();

      result.BookingNumber = x.BookingNumber;
      result.CaseId = IntConvert(x.CaseTrackingID);
      result.CaseNumber = x.LocalCaseNumber;
      result.CaseOpenDate = DateTimeConvert(x.CaseFilingDate);
      result.CaseStatus = x.IsNull(y => y.CaseStatus.CodeDescription);
      result.CaseStyle = x.CaseStyle;
      result.DisplayName = x.CaseStyle;
      result.CourtType = x.IsNull(y => y.CaseClassification.LocalCode);
      result.JudgeDisplayName = x.JudgeName;
      result.OBTSNumber = x.OBTSNumber;
      result.PartyId = 0;
      result.RowNumber = i++;
      result.UniformCaseNumber = x.UniformCaseNumber;

      return result;
    }

    /// <summary>
    /// Copies case fields and party p into a row and takes the next row number. It returns null and
    /// leaves i unchanged when p is null.
    /// </summary>
    public static CaseSearchResult GetSearchResult(string partyType, Party p, CcisCaseResultItem x, ref int i, bool attorney = false, bool def = false, bool plat = false)
    {
      if (p != null)
      {
        var result = new CaseSearchResult();

        result.BookingNumber = x.BookingNumber;
        result.CaseId = IntConvert(x.CaseTrackingID);
        result.CaseNumber = x.LocalCaseNumber;
        result.CaseOpenDate = DateTimeConvert(x.CaseFilingDate);
        result.CasePartyType = partyType;
        result.CaseStatus = x.CaseStatus.CodeDescription;
        result.CaseStyle = x.CaseStyle;
        result.CourtType = x.CaseClassification.LocalCode;
        result.DisplayDOB = p.DateOfBirth;
        result.DisplayName = p.DisplayName;
        result.DOB = p.DOB;
        result.JudgeDisplayName = x.JudgeName;
        result.OBTSNumber = x.OBTSNumber;
        result.PartyId = p.PartyId;
        result.RowNumber = i++;
        result.SSN = p.SSN;
        result.UniformCaseNumber = x.UniformCaseNumber;
        result.Party = p;
        result.Attorney = attorney;
        result.SPN = IntConvert(p.SPN);
        result.DefendantParty = def;
        result.PlaintiffParty = plat;

        return result;
      }

      return null;
    }

    /// <summary>
    /// Works like the overload without a user, but first replaces CaseStyle on the shared case item
    /// when the user lacks WebViewAllJuvenileDetail and the classification description contains
    /// "Juvenile". That replacement happens even when p is null.
    /// </summary>
    public static CaseSearchResult GetSearchResult(IUser user, string partyType, Party p, CcisCaseResultItem x, ref int i, bool attorney = false, bool def = false, bool plat = false)
    {
      if (user.WebViewAllJuvenileDetail == false && x.CaseClassification.CodeDescription.Contains("Juvenile"))
      {
        x.CaseStyle = "In the interest of CONFIDENTIAL";
      }

      if (p != null)
      {
        var result = new CaseSearchResult();

        result.BookingNumber = x.BookingNumber;
        result.CaseId = IntConvert(x.CaseTrackingID);
        result.CaseNumber = x.LocalCaseNumber;
        result.CaseOpenDate = DateTimeConvert(x.CaseFilingDate);
        result.CasePartyType = partyType;
        result.CaseStatus = x.CaseStatus.CodeDescription;
        result.CaseStyle = x.CaseStyle;
        result.CourtType = x.CaseClassification.LocalCode;
        result.DisplayDOB = p.DateOfBirth;
        result.DisplayName = p.DisplayName;
        result.DOB = p.DOB;
        result.JudgeDisplayName = x.JudgeName;
        result.OBTSNumber = x.OBTSNumber;
        result.PartyId = p.PartyId;
        result.RowNumber = i++;
        result.SSN = p.SSN;
        result.UniformCaseNumber = x.UniformCaseNumber;
        result.Party = p;
        result.Attorney = attorney;
        result.SPN = IntConvert(p.SPN);
        result.DefendantParty = def;
        result.PlaintiffParty = plat;

        return result;
      }

      return null;
    }

    public bool IsNameSearch(string input)
    {
      // Returns true only when input is non-null and holds at least one numeric character. Null or
      // digit-free text gives false.
      return input?.Any(Char.IsNumber) == true;
    }

    /// <summary>
    /// The explicit IDAL implementation exposes the Cache inherited from baseSeventh.
    /// </summary>
    ICache IDAL.Cache { get { return this.Cache; } }
  }
}
