/*
 * Fills document-template fields from case data. GetCase loads a case through the internal case
 * service, maps it with a private AutoMapper configuration into a DocCourtCase, and attaches
 * events, fees, transactions, charges, citations, parties, judge and division. The Fillout methods
 * hand that object, or an e-file object, to the injected dalDocumentTemplateHelper for parsing.
 * LoadCaseEvent loads a case event and fills its parent event from a court event search.
 */
using System;
// using System.Ccis.ChannelAdapter.Search.Wrapper.ClientServices; (declared nowhere in the suite)
using System.Collections.Generic;
using System.Linq;

using AutoMapper;
using Benchmark.Core;
using Clerk.CaseManagement.CCIS.Contracts;
using FENRIZA.Court.Business;
using Benchmark.Core.Attributes;
using Benchmark.Data.CalsaVex.Model.DocumentTemplate;
using DocumentTemplateFieldAndValue = Benchmark.Core.DocumentTemplateFieldAndValue; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateInformation = Benchmark.Core.DocumentTemplateInformation; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateFields = Benchmark.Core.DocumentTemplateFields; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateField = Benchmark.Core.DocumentTemplateField; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateListPromptList = Benchmark.Core.DocumentTemplateListPromptList; // 010 FENRIZA.Court.Business has a class of the same name
using Clerk.CaseManagement.CCIS.Contracts.Model;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria;

// ReSharper disable CheckNamespace

namespace Benchmark.Data.CalsaVex
{
    public class SeventhDocumentTemplateHelper : baseSeventh, IDocumentTemplateHelper
    {
        /// <summary>
        /// Does the actual field parsing; each Fillout method delegates to it once its source
        /// object is ready.
        /// </summary>
        private dalDocumentTemplateHelper _helper;

        public SeventhDocumentTemplateHelper(IUser user, ConnectionInfo connection,
            dalDocumentTemplateHelper helper, ICache cache, ISession session,ISetting settings) :
            base(user, connection, cache, session, settings)
        {
            _helper = helper;
        }

        [IgnoreDALMethod]
        public DocumentTemplateInformation AddPrompts(DocumentTemplateInformation fieldList,
            DocumentTemplate template)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Loads the full case with GetCase defaults (query false), so events, fees, transactions,
        /// charges and citations are all filled before parsing into fieldList.
        /// </summary>
        public void FilloutDocumentTemplateInformation(DocumentTemplate template,
            DocumentTemplateInformation fieldList, int caseId)
        {
            var c = GetCase(caseId);

            _helper.ParseObjectInfo(c, fieldList);
        }

        /// <summary>
        /// Parses the given e-file object directly, with no case lookup.
        /// </summary>
        public void FilloutDocumentTemplateInformationEFile(DocumentTemplate template,
            DocumentTemplateInformation fieldList, object efile)
        {
            _helper.ParseObjectInfo(efile, fieldList);
        }

        /// <summary>
        /// Loads the full case and lets the helper parse the named field into result, passing
        /// existingIdsList through unchanged.
        /// </summary>
        public void FilloutDocumentTemplatePrompt(int caseId, string field,
            DocumentTemplateListPromptList result,
            DocumentTemplateField templateField, IEnumerable<int> existingIdsList)
        {
            var c = GetCase(caseId);

            _helper.ParseObject(c, field, result, templateField, existingIdsList);
        }

        /// <summary>
        /// Loads the event by id, then searches court events using its EventID as the tracking id.
        /// Only the first match, if there is one, fills the parent event, court room, event type,
        /// judge, start time and result. With no match the event is returned as loaded.
        /// </summary>
        public cCaseEvent LoadCaseEvent(cGlobal g, int caseEventId)
        {
            cCaseEvent result = new cCaseEvent(g.Database, g);
            result.Load(caseEventId);
            // Because of the null-conditional, a null Result gives a null parentevent, which skips
            // the block below.
            var parentevent = Service.ExecuteCourtEventSearch(Role, new CcisCourtEventCriteria()
            {
                EventTrackingId = result.EventID.ToString()
            }).Result?.FirstOrDefault();
            if (parentevent != null)
            {
                result.ParentEvent = (cEvent)Activator.CreateInstance(typeof(cEvent)); result.ParentEvent.CourtRoom = (cLookup)Activator.CreateInstance(typeof(cLookup)); // 010 marks the parameterless constructors obsolete as errors
                // Only the first street line of the location becomes the court room description; a
                // missing location or street leaves it null.
                result.ParentEvent.CourtRoom.Description = parentevent.Location?.Street?.FirstOrDefault();
                result.ParentEvent.EventType = new cEventType();
                result.ParentEvent.EventType.EventTypeDescription = parentevent.Type.CodeDescription;
                result.ParentEvent.Judge = new cPartyJudge(g.Database, g);
                result.ParentEvent.Judge.Load(IntConvert(parentevent.PresidingOfficerSPN));
                result.CaseStartDateTime = DateTimeConvert(parentevent.DateTime);
                result.CourtResult = parentevent.Status.CodeDescription;
            }
            return result;
        }

        /// <summary>
        /// query true gives a light case: events, fees, transactions and citations stay null, and
        /// charges load only when charges is also true. Parties and first parties are filled in
        /// both modes. bcase is passed on to GetCaseInternal.
        /// </summary>
        public DocCourtCase GetCase(int caseId, bool query = false, IBaseCcisCaseMaster bcase = null,
            bool charges = false)
        {
            // A private mapper holds these maps, so AutoMapper's static configuration and any
            // other map set up elsewhere in the process are left untouched.
            var mapper = new MapperConfiguration(x =>
            {
                // Judge is ignored in the mapping because it is set by hand below from the case
                // master or the result item.
                x.CreateMap<CourtCase, DocCourtCase>()
                    .ForMember(y => y.Judge, y => { y.Ignore(); });
                x.CreateMap<Party, DocParty>();
            }).CreateMapper();

            // Set by the callback passed to GetCaseInternal, so after that call it holds whatever
            // master the call supplied, or stays null.
            IBaseCcisCaseMaster cMaster = null;
            var cc = InternalService.Case.GetCaseInternal(caseId, x =>
            {
                cMaster = x;
            }, bcase, true, false, true);

            var result = mapper.Map<CourtCase, DocCourtCase>(cc);
            result.GlobalClass = GetGlobalClass(mapper);

            // The two casts pick the judge source. If cMaster matches neither type, Judge stays
            // unmapped and Division is not set.
            var master = cMaster as CcisCaseMaster;
            var resultItem = cMaster as CcisCaseResultItem;
            if (master != null)
            {
                result.Judge = new DocParty()
                {
                    LastOrBusinessName = master.CurrentJudgeNames?.FirstOrDefault()
                };
            }

            // Runs after the master check, so if both casts succeed the result item's JudgeName
            // wins.
            if (resultItem != null)
            {
                // instead of trying to do an extra query
                result.Judge = new DocParty()
                {
                    LastOrBusinessName = resultItem.JudgeName
                };
            }

            result.CaseEvents = query ? null : InternalService.Case.GetCaseEvents(caseId);
            result.CaseFees = query ? null : InternalService.Case.GetCaseFees(caseId);
            result.CaseTransactions = query ? null : InternalService.Case.GetCaseTransactions(caseId);
            // The condition reduces to !query || charges. For example, query false loads charges,
            // while query true with charges false leaves them null.
            result.CaseCharges = !query || (query && charges) ? InternalService.Case.GetCaseChargesInfo(caseId, true) : null;
            result.Citations = query ? null : InternalService.Case.GetCitations(caseId);
            result.CaseParties = InternalService.Case.CasePartiesInternal(caseId);
            // FirstOrDefault gives null when no party is a defendant, and the next statement
            // guards that before mapping the attorney.
            result.FirstDefendant = result.CaseParties.FirstOrDefault(x => x.Defendant);
            result.DefendantAttorney = result.FirstDefendant != null
                ? mapper.Map<DocParty>(result.FirstDefendant.AttParty)
                : null;
            result.FirstPlaintiff = result.CaseParties.FirstOrDefault(x => x.Plaintiff);

            // Division comes only from a full case master; DisplayName and DivisionName both take
            // its first listed division.
            if (master != null)
            {
                result.Division = new Division()
                {
                    DisplayName = master.CurrentDivisions?.FirstOrDefault(),
                    DivisionName = master.CurrentDivisions?.FirstOrDefault()
                };
            }
            return result;

        }

        /// <summary>
        /// Loads the logged-in user's party through the external party service and maps it to a
        /// DocParty with the caller's mapper.
        /// </summary>
        private Model.DocumentTemplate.GC GetGlobalClass(IMapper mapper)
        {
            var p = this.ExternalService.Party.GetParty(this.User.PartyId, false);
            var o = new Model.DocumentTemplate.GC();
            o.LoggedInParty = mapper.Map<DocParty>(p);
            return o;
        }

        [IgnoreDALMethod]
        public DocumentTemplateFields GetDocumentTemplateFieldsForInformation(
            DocumentTemplateInformation fieldList)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void LoadPrompts(DocumentTemplate template, int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void UpdateFieldsToCase(int caseId, List<DocumentTemplateFieldAndValue> values)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void UpdateFieldsToObject(object c, List<DocumentTemplateFieldAndValue> values)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Explicit IDAL.Cache implementation that returns the base class Cache.
        /// </summary>
        ICache IDAL.Cache => Cache;
    }
}
