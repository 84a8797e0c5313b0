/*
 * Declares the contracts of the data layer, and holds no logic or state of its own. It has a
 * four-value enum, one WCF service contract, and a set of plain interfaces that each group method
 * signatures for one area of the program. IDataService is the only type with WCF attributes, so it
 * alone can be exposed as a service endpoint. The Idal interfaces are ordinary .NET interfaces,
 * which classes implement and callers use in-process. Nothing here fixes an order of calls, so any
 * sequence rules live in the implementing classes.
 */
namespace Benchmark.Data {
    

    
    /// <summary>
    /// The members get C# default numbering from zero: NONE is 0, BOOL is 1, STRING is 2 and
    /// INTEGER32 is 3. Inserting or reordering members shifts those numbers for any code that
    /// stores or compares them as integers. default(parmTypes) is NONE.
    /// </summary>
    public enum parmTypes {
        
        NONE,
        
        BOOL,
        
        STRING,
        
        INTEGER32,
    }
    
    /// <summary>
    /// The ServiceContract attribute makes WCF build a contract from this interface. Only members
    /// marked with OperationContract become callable operations.
    /// </summary>
    [System.ServiceModel.ServiceContractAttribute()]
    public interface IDataService {

        /// <summary>
        /// This is the single exposed operation. All of its input arrives in one
        /// DataLayerOperationInfo object, and its whole result goes back as one string. Adding a
        /// method to the interface without this attribute compiles, but that method is not exposed
        /// on the service.
        /// </summary>
        [System.ServiceModel.OperationContractAttribute()]
        string PerformDatalayerOperation(DataLayerOperationInfo operation);

    }

    public interface IdalCaseDataService {
        
        int DeletePartyDocumentImportanceLink(int partyDocumentImportanceLinkId);
        /// <summary>
        /// This takes the link object and a separate partyId, and returns a value of the same link
        /// type rather than a status code.
        /// </summary>
        Benchmark.Core.PartyDocumentImportanceLink UpdatePartyDocumentImportanceLink(Benchmark.Core.PartyDocumentImportanceLink link, int partyId);
    }
    
    public interface IdalCaseDocketDataService {
        
        Benchmark.Core.CaseDocumentService InsertCaseDocumentService(Benchmark.Core.CaseDocumentService item);
        Benchmark.Core.CaseDocumentService UpdateCaseDocumentService(Benchmark.Core.CaseDocumentService item);
        Benchmark.Core.CaseEmailDocument UpdateCaseEmailDocument(Benchmark.Core.CaseEmailDocument item);
        /// <summary>
        /// This returns nothing, so callers get no result value and learn of a failure only if the
        /// implementation throws.
        /// </summary>
        void ViewOnRequest(int caseDocketID, string email, int requestorPartyID, string ipAddress);
    }
    
    public interface IdalCaseFileRequestDataService {
        /// <summary>
        /// errMsg is an ordinary by-value string parameter, so any text the implementation assigns
        /// to it stays inside the call. The bool return is what the caller receives.
        /// </summary>
        bool DeleteRequest(int storageItemID, int requestToPartyID, string errMsg);
        /// <summary>
        /// requestPriority is a short, so an int value needs an explicit cast at the call site.
        /// errMsg behaves here as it does in DeleteRequest.
        /// </summary>
        bool SubmitRequest(int storageItemID, int requestMadeByPartyID, int requestToPartyID, string requestToLocation, short requestPriority, bool loosePapers, string notes, string errMsg);
    }
    
    public interface IdalCourtEventDataService {
        void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration);
        void UpdateCaseEventRemark(int caseeventid, int eventid, string remark);
        void UpdateCaseEventStatus(int caseEventId, bool complete, int partyId);
        void UpdateCourtEvent(Benchmark.Core.CourtCalendarEvent courtEvent, int judgeId, int partyId);
        /// <summary>
        /// Several ids arrive as one string, not a collection. The separator and format of that
        /// string are set by the implementing class.
        /// </summary>
        void ChangeCourtResultForCases(string caseEventIds, string courtResult, int partyId);
        /// <summary>
        /// caseIds is also a single string, and the outcome comes back as a CaseEventResults
        /// object.
        /// </summary>
        Benchmark.Core.CaseEventResults AddCaseToCourtEvent(string caseIds, int eventId, int partyId);
        void RemoveCasesFromCourtDocket(string caseEventIds, int partyId);
        void AddCalendarEditorParty(int webroleid, int currentPartyId);
        void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes, int currentpartyid);
        void RemoveCalendarEditorParty(int webroleid, int currentPartyId);
        int InsertCourtPersonalEvent(Benchmark.Core.CourtPersonalEvent personalEvent, int partyId, int currentUserId);
        int RemoveCourtPersonalEvent(int personalEventId);
        int UpdateCourtPersonalEvent(Benchmark.Core.CourtPersonalEvent personalEvent, int partyId);
        int AddNewSpecialEvent(Benchmark.Core.SpecialEvent specialEvent, int partyId);
        /// <summary>
        /// Unlike AddCaseToCourtEvent, this takes one caseId string and an oldEvent string, plus
        /// the user and role ids as separate ints.
        /// </summary>
        Benchmark.Core.CaseEventResults AddCaseToCourtEventTwo(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, string oldEvent, int loggedInUserID, int loggedInUserRoleID);
        /// <summary>
        /// The results come back in their own RescheduleCaseEventResults type, not the
        /// CaseEventResults type the add methods use.
        /// </summary>
        Benchmark.Core.RescheduleCaseEventResults RescheduleEvent(string caseIds, int oldEventId, int newEventId);
        void AcceptQueueItem(int queueId, int partyId);
        void RejectQueueItem(int queueId, string reason, int partyId);
        void DismissQueueItem(int queueId, int partyId);
        void RequestAddCaseToCourtEvent(string caseId, int eventId, int partyId);
    }
    
    public interface IdalDocumentTemplateDataService {
        void InsertDocumentTemplateParty(int partyId, int documenttemplateid);
        void InsertDocumentTemplateCourtType(int courtTypeid, int documenttemplateid);
        void DeleteDocumentTemplateCourtType(int courtTypeid, int documenttemplateid);
        void DeleteDocumentTemplateParty(int partyId, int documenttemplateid);
        int InsertDocumentTemplate(int partyId, string title, string description, string folder, bool promptForCaseEvent);
        /// <summary>
        /// This takes thirteen positional parameters. partyId, documentTemplateId, docketCodeId,
        /// actionID, documentTemplateType and documentWorkQueue are all int, so a call that swaps
        /// two of them still compiles. Named arguments at call sites guard against that.
        /// </summary>
        bool UpdateDocumentTemplate(int partyId, int documentTemplateId, string title, string description, byte[] fileContent, string thumbnail, string fieldList, string folder, int docketCodeId, bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue);
        bool DeleteDocumentTemplate(int documentTemplateId);
        /// <summary>
        /// The file body is passed as a byte[], and values and docType are passed as plain strings.
        /// </summary>
        int InsertDocumentTemplateVersion(int documentTemplateId, int caseId, string caseNumber, string title, string description, byte[] fileContent, int partyId, string values, string docType);
        void UpdateDocumentTemplateVersionCaseEventInfo(int templateId, int caseEventId, int partyId);
        void UpdateDocumentTemplateVersion(int documentTemplateId, string title, string description, byte[] fileContent, string values, string docType);
        bool DeleteDocumentTemplateVersion(int documentTemplateVersionId);
        bool InjectDocumentTemplateVersionIntoWorkQueue(int templateId, string title, int caseId, int partyId, int createPartyId);
        /// <summary>
        /// Besides the ids, this carries a qsh int and a byte[] signature, and returns a bool.
        /// </summary>
        bool InjectDocumentTemplateVersionIntoProcessedQueue(int templateId, string title, int caseId, int partyId, int qsh, int createPartyId, byte[] signature);
        void AddDocumentTemplateField(string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId);
        void UpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId);
        void DeleteDocumentTemplateField(int fieldId);
        void AddDocumentTemplatePrompt(string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId);
        void UpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId);
        void DeleteDocumentTemplatePrompt(int promptid);
    }
    
    public interface IdalInCourtDataService {
        bool InsertOrderComment(int id, int partyId, string content, bool isPrivate, bool isPackage);
        bool UpdateOrderComment(int orderCommentId, string content, bool isPrivate);
        bool DeleteOrderComment(int orderCommentId);
        bool RejectPendingDocument(int qshId, int partyId, string rejectReason);
        /// <summary>
        /// The signature travels as raw bytes. Nothing in the signature shows its format.
        /// </summary>
        bool SignPendingDocument(int qshId, int partyId, byte[] signature);
        bool ForwardPendingDocument(int qshId, int senderId, int recipientId);
        bool UnSignPendingDocument(int documentID, int partyID);
        bool UnRejectPendingDocument(int documentID, int partyID);
        /// <summary>
        /// newDate is a System.DateTime, and isPackage is a bool.
        /// </summary>
        bool OverridePendingDocumentDueDate(int id, int partyId, System.DateTime newDate, bool isPackage);
        /// <summary>
        /// newVal is a Nullable&lt;bool&gt;, so callers can pass true, false or null, which makes
        /// three distinct inputs.
        /// </summary>
        bool SetFollowUpFlag(int id, int partyId, System.Nullable<bool> newVal, bool isPackage);
    }
    
    public interface IdalJailDataService {
        /// <summary>
        /// This takes no arguments, so it cannot be scoped to one jail party or booking.
        /// </summary>
        void ClearCustodyInJail();
        /// <summary>
        /// dateConfined is a non-nullable DateTime, so an unknown date has to be passed as some
        /// concrete value.
        /// </summary>
        void UpdateInCustody(int jailPartyId, string bookingNumber, System.DateTime dateConfined);
        void UpdateInCustodyLocation(string inCustody);
        void UpdateNotInCustodyLocation(string notInCustody);
    }
    
    public interface IdalJudicialTaskDataService {
        /// <summary>
        /// Each of these methods takes a whole JudicialTask. Only DeleteJudicialTask omits the
        /// party id.
        /// </summary>
        void InsertJudicialTask(Benchmark.Core.JudicialTask task, int partyid);
        void UpdateJudicialTask(Benchmark.Core.JudicialTask task, int partyid);
        void SetCompleteState(Benchmark.Core.JudicialTask task, int partyId);
        void DeleteJudicialTask(Benchmark.Core.JudicialTask task);
    }
    
    public interface IdalLinkDataService {
        int AddWebLink(int partyId, string linkGroup, string linkName, string linkUrl, string linkDescription);
        bool EditWebLink(int linkId, string linkGroup, string linkName, string linkURL, string linkDescription, int modifyByUserId);
        bool RemoveWebLink(int linkId);
    }
    
    public interface IdalLogDataService {
        void CreateEFileEntry(Benchmark.Core.EFileLogEntry e);
        Benchmark.Core.LogEntry CreateEntry(Benchmark.Core.LogEntry e);
        void UpdateEFileEntry(Benchmark.Core.EFileLogEntry e);
        void UpdateEntry(Benchmark.Core.LogEntry e);
    }
    
    public interface IdalNotesDataService {
        
        /// <summary>
        /// privateNote is an int, not a bool, so callers pass a number. The signature alone does
        /// not show which values are accepted.
        /// </summary>
        int AddCaseNote(int caseID, int partyId, System.DateTime noteDate, string noteText, int privateNote, string sharedWith);
        int AttachCaseNoteDocument(Benchmark.Core.CourtCaseNoteDocument document, int partyID);
        void DeleteNoteDocument(int noteDocumentId);
        void DeleteNoteDocumentByDocumentId(int docId);
        /// <summary>
        /// The content is passed as bytes with its extension in a separate string.
        /// </summary>
        void SaveNoteDocument(int docId, byte[] bytes, string ext);
        void DeleteCaseNoteDocuments(int caseNoteId);
        void DeleteNote(int noteId);
        int InsertCaseDocketNote(int partyId, int caseDocketID, System.DateTime noteDate, string noteText, int privateNote);
        bool UpdateCaseDocketNote(int partyId, int noteID, System.DateTime noteDate, string noteText, int privateNote);
        /// <summary>
        /// This mirrors AddCaseNote's note fields but adds partyId first and noteID in place of
        /// caseID, and it returns a bool instead of an int.
        /// </summary>
        bool UpdateCaseNote(int partyId, int noteID, System.DateTime noteDate, string noteText, int privateNote, string sharedWith);
    }
    
    public interface IdalPackageDataService {
        void ForwardPackageDocument(int id, int receiptId, int partyId);
        bool SetPackageDocumentStatus(int status, int packageCaseDocketId, int partyId);
        void SetPackageStatus(int status, int id);
        bool SetRejectReason(int packageCaseDocketId, string reason);
        bool SetSignData(int packageCaseDocketId, int signMethod, string signData, int partyId);
        bool UnRejectDocument(int documentID, int partyID);
        bool UnSignDocument(int documentID, int partyID);
    }
    
    public interface IdalPartyDataService {
        void EditPartyAddress(Benchmark.Core.PartyAddress address, int userId);
        bool UpdateUserLastLogin(int partyId);
        /// <summary>
        /// This takes thirteen strings and one int, and returns a string. Most of the arguments are
        /// same-typed strings, so their positions must match exactly.
        /// </summary>
        string Register(string email, string firstName, string lastName, string password, string phone, string registerType, string userName, string address, string address2, string city, string state, string zip, string barNumber, int lawFirm);
        string ActivateRegistration(int partyid);
        void PushCurrentPasswordToOld(int partyId);
    }
    
    public interface IdalProcessorQueueDataService {
        /// <summary>
        /// The whole request arrives as one ProcessorQueueDTO, and an int comes back.
        /// </summary>
        int SaveRequest(Benchmark.Core.ProcessorQueueDTO processorQueue);
    }
    
    public interface IdalReviewCaseDataService {
        /// <summary>
        /// One method covers both inserting and updating, keyed by partyid and caseid, and
        /// reviewState is an int.
        /// </summary>
        int InsertOrUpdate(int partyid, int caseid, int reviewState);
    }
    
    public interface IdalSettingsDataService {
        void AddDocumentTemplateSignAccessParty(int editorId, int partyId, bool sign);
    }
    
    public interface IdalUserDataService {
        bool ChangePassword(int partyId, string newPassword);
        bool ChangePasswordLastModified(int partyId);
        void SaveEmails(int partyid, string primary, string secondary, string tertiary);
        /// <summary>
        /// The docket codes are passed as a string of XML, and a bool comes back.
        /// </summary>
        bool SaveDefaultDocketCodesForParty(int partyID, string xml);
        void SaveRecentCases(int partyId, string xml);
        int SaveWebPreferenceForParty(int userId, string elementName, string elementType, string elementData);
        /// <summary>
        /// Like SaveRecentCases, this passes its data as an XML string and returns nothing.
        /// </summary>
        void SaveWebPrefs(int partyId, string xml);
    }
    
    public interface IdalWorkQueueDataService {
        void SetWorkQueueTypeInCourt(int qshId, int workQueueTypeId, int partyId);
        void SetWorkQueueTypePackage(int packageId, int workQueueTypeId, int partyId);
        void AddWorkQueueType(string description, int partyId);
        void RemoveWorkQueueType(int workQueueTypeId, int partyId);
        /// <summary>
        /// This takes the whole list in one call rather than item by item.
        /// </summary>
        void UpdateWorkQueueTypes(System.Collections.Generic.List<Benchmark.Core.WorkQueueType> items);
        /// <summary>
        /// This takes no parameters, so the defaults it adds are fixed by the implementation.
        /// </summary>
        void AddDefaultWorkQueueTypes();
    }
}
