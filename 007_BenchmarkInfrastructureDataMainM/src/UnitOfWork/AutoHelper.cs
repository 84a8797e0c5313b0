using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Utilities;
using FENRIZA.Domain.Core.Entities;
using FENRIZA.Infrastructure.Data.Core.Extensions;
using ElvaRo;

namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork
{
    static class AutoHelper
    {

/// <summary>
///     Validates and processes Auto Fields from the Auto Actions codes
/// </summary>
/// <param name="entities">List of new/modified entities</param>
/// <param name="unitOfWork">An instance of the unit of work</param>
/// <param name="list">Collections of auto fields to process</param>
public static void ProcessAutos(List<IObjectWithChangeTracker> entities,
    BenchmarkMainModuleUnitOfWork unitOfWork, 
    params IEnumerable<cAutoField>[] list)
{
    // Nothing is done without at least one entity and one auto field collection.
    if (entities == null || (entities != null && entities.Count == 0)
                         ||list == null || list.Length == 0)
        return;

    // Created dockets and tasks are stamped with this party as creator and modifier. It stays 0
    // when the service, its UserLogin setting, or an active party with that login is not found.
    int jailServiceUserPartyId = 0;
    var svc = unitOfWork.Services.Where(s => s.ServiceName == "Jail Web Service").FirstOrDefault();
    if (svc != null)
    {
        var jailUserSetting = unitOfWork.ServiceSettings.Where(s => s.ServiceID!=null && s.ServiceID.Value == svc.ServiceID && s.SettingName == "UserLogin")
            .FirstOrDefault();
        string sJailUserLogin = jailUserSetting != null ? jailUserSetting.SettingValue : null;
        if (!string.IsNullOrEmpty(sJailUserLogin))
        {
            // The login is matched case-insensitively, and only active parties count.
            var jailUserParty = unitOfWork.Parties.Where(p => string.Compare(p.UserLogin, sJailUserLogin, true) == 0 && p.Active == true).FirstOrDefault();
            if (jailUserParty != null && jailUserParty.PartyID>0)
                jailServiceUserPartyId = jailUserParty.PartyID;
        }
    }

    var allFields = list.SelectMany(x => x);
    var changedFieldsLists = new List<List<string>>();

    var changedEntities = GetChangedEntities(entities);
    // The sequence is materialised once so that the changed-field lists stay index-aligned with
    // the entities. The entities are then marked unchanged, which would alter a lazy re-query of
    // GetChangedEntities.
    var changedEntitiesList = changedEntities.ToList();
    changedEntitiesList.ForEach(e =>
    {
        // Changed fields must be captured before MarkAsUnchanged, which is expected to clear the
        // tracker's original values.
        changedFieldsLists.Add(GetChangedFieldsList(e));
        // entity needs to be reset to unchanged to avoid triggering the change tracking object so that we may
        // update it later when we add or update the entity pertinently 
        e.MarkAsUnchanged();
    });
    for (int index = 0; index < changedEntitiesList.Count; index++)
    {
        IObjectWithChangeTracker e = changedEntitiesList[index];
        //process custom action (Dockets)        
        var taskTypeIds = new List<int>();
        var docketCodes = new List<cDocketCode>();

        /*get court case for entity*/
        var courtCase = GetCaseForItem((Publisher)e, unitOfWork);

        // Auto fields apply only to entities whose TableName matches the configured
        // FieldTableName.
        var mydocket = allFields.Where(x => 
            x.FieldTableName == ((IPublisher)e).TableName).ToList();

        var changedFields = changedFieldsLists[index];

        foreach (var f in mydocket)
        {
            if (string.IsNullOrEmpty(f.FieldName))
                continue;

            // FieldName may list several comma-separated field names. They are matched exactly, so
            // spaces after commas prevent a match.
            var autoFields = f.FieldName.Split(",".ToCharArray());
            bool bCompare = false;

            if (changedFields?.Count > 0)
            {
                foreach (var cf in changedFields)
                {
                    /*the key is a specific field name, do a string contains against the fields*/
                    if (autoFields.Contains(cf) &&
                        CheckConditionals((Publisher)e, f, courtCase))
                    {
                        bCompare = true;
                        break;
                    }
                }
            }

            if (bCompare)
            {
                /*run the process, as the changed field exists and the conditions are met*/
                if (f is cAutoDocketField)
                    ProcessAutoDocketField((Publisher)e, f as cAutoDocketField, docketCodes, courtCase);
                else if (f is cAutoTaskField)
                    ProcessAutoTaskField((Publisher)e, f as cAutoTaskField, taskTypeIds, courtCase);
            }
        }

        // Tasks are created before dockets for each entity.
        if (taskTypeIds?.Count > 0)
            AutoTask((Publisher)e, unitOfWork, taskTypeIds, courtCase, jailServiceUserPartyId);

        if (docketCodes?.Count > 0)
            AutoDocket((Publisher)e, unitOfWork, docketCodes, courtCase, jailServiceUserPartyId);
    }
}

/// <summary>
///     Gets entities that have changes
/// </summary>
/// <param name="entities">List of new/modified entities</param>
static IEnumerable<IObjectWithChangeTracker> GetChangedEntities(List<IObjectWithChangeTracker> entities)
{
    // An entity counts as changed if it is added or deleted, or if it is modified and has at least
    // one original value recorded. Audit, service log, login history and warrant request rows
    // never trigger autos.
    return entities.Where(x => x.ChangeTracker.State != ObjectState.Unchanged
                            && (x.ChangeTracker.OriginalValues.Count() > 0 || x.ChangeTracker.State != ObjectState.Modified)
                            & x.GetType() != typeof(cAudit)
                            && x.GetType() != typeof(cServiceLog)
                            && x.GetType() != typeof(cLoginHistory)
                            && x.GetType() != typeof(cWarrantRequest));
}

/// <summary>
///     Finds the Court Case using the entity's CaseID
/// </summary>
/// <param name="item">A Publisher entity</param>
/// <param name="unitOfWork">An instance of the Unit of Work</param>
static cCase GetCaseForItem(Publisher item, BenchmarkMainModuleUnitOfWork unitOfWork)
{
    cCase courtCase = null;

    if (item != null)
    {
        // Entities without a CaseID value get a null case. Callers that dereference courtCase
        // assume the entity has one.
        var caseId = (int?)FENRIZA.Utilities.Reflection.Static.FieldByName(item, "CaseID");
        if (caseId.HasValue)
        {
            // The case is loaded with its parties, events, charges, dockets and types so that
            // templates and conditionals can read them without further queries.
            courtCase = unitOfWork.Cases.Include(c => c.CaseParties).Include(c => c.CaseEvents).Include(c => c.CaseCharges).Include(c => c.CaseDockets).Include(c => c.CourtType).Include(c => c.CaseType).Where(c => c.CaseID == caseId).SingleOrDefault();

            if(courtCase.FirstPlaintiffID != null && courtCase.FirstPlaintiffID > 0)
                courtCase.FirstPlaintiff = unitOfWork.Parties.Include(p => p.Addresses).Include(p => p.Phones).Include(p => p.Names).Where(p => p.PartyID == courtCase.FirstPlaintiffID).SingleOrDefault();
            if (courtCase.FirstDefendantID != null && courtCase.FirstDefendantID > 0)
                courtCase.FirstDefendant = unitOfWork.Parties.Include(p => p.Addresses).Include(p => p.Phones).Include(p => p.Names).Where(p => p.PartyID == courtCase.FirstDefendantID).SingleOrDefault();
        }
    }
    return courtCase;
}

/// <summary>
///     Gets a centralized list of a new entity's fields (properties with primitive data types)
/// </summary>
/// <param name="entity">The entity</param>
static List<string> GetAddedFieldList(IObjectWithChangeTracker entity)
{
    // For an added entity, every declared public serialised scalar property counts as changed, so
    // any auto field naming such a property fires on insert.
    return entity
        .GetType()
        .GetProperties(System.Reflection.BindingFlags.DeclaredOnly |
                       System.Reflection.BindingFlags.Public |
                       System.Reflection.BindingFlags.Instance)
        .Where(x => Attribute.IsDefined(x, typeof(System.Runtime.Serialization.DataMemberAttribute)) &&
                    x.PropertyType != typeof(ObjectChangeTracker) &&
                    x.PropertyType != typeof(byte[]) &&
                    (
                        (
                            x.PropertyType.IsPrimitive
                            || x.PropertyType == typeof(DateTime) || x.PropertyType == typeof(DateTime?)
                            || x.PropertyType == typeof(int?)
                            || x.PropertyType == typeof(Int16) || x.PropertyType == typeof(Int16?)
                            || x.PropertyType == typeof(decimal) || x.PropertyType == typeof(decimal?)
                            || x.PropertyType == typeof(bool) || x.PropertyType == typeof(bool?)
                            || x.PropertyType == typeof(string)
                        )
                    )
        )
        .Select(x => x.Name)
        .ToList();
}

/// <summary>
///     Gets a centralized list of changed field names from the ChangeTracker
/// </summary>
/// <param name="entity">A Publisher entity</param>
static List<string> GetChangedFieldsList(IObjectWithChangeTracker entity)
{
    // A modified entity reports only the keys present in OriginalValues.
    if (entity.ChangeTracker.State == ObjectState.Added)
        return GetAddedFieldList(entity);
    else
        return entity.ChangeTracker.OriginalValues.Select(x => x.Key).ToList();
}

/// <summary>
///     Marks a new entity for persistence
/// </summary>
/// <param name="item">The entity</param>
/// <param name="unitOfWork">An instance of the unit of work</param>
static void MarkItemAsAdded(IObjectWithChangeTracker item, BenchmarkMainModuleUnitOfWork unitOfWork)
{
    // Only entities in the Added state are registered. Others are left as they are.
    if (item.ChangeTracker != null)
    {
        if (item.ChangeTracker.State == ObjectState.Added)
        {
            // RegisterChanges is generic, so it is closed over the runtime type of the item before
            // being invoked.
            MethodInfo dynMethod = unitOfWork.GetType().GetMethod("RegisterChanges");
            MethodInfo genericMethod = dynMethod.MakeGenericMethod(item.GetType());
            genericMethod.Invoke(unitOfWork, new Object[] { item });
        }
    }
}

/// <summary>
///     Marks a modified entity for persistence
/// </summary>
/// <param name="item">The entity</param>
/// <param name="unitOfWork">An instance of the unit of work</param>
static void MarkItemAsModified(IObjectWithChangeTracker item, BenchmarkMainModuleUnitOfWork unitOfWork)
{
    if (item.ChangeTracker != null)
    {
        // Deleted entities keep their state rather than being flipped to Modified, but they are
        // registered either way.
        if ((item.ChangeTracker.State & ObjectState.Deleted) != ObjectState.Deleted)
            item.MarkAsModified();
    }

    MethodInfo dynMethod = unitOfWork.GetType().GetMethod("RegisterChanges");
    MethodInfo genericMethod = dynMethod.MakeGenericMethod(item.GetType());
    genericMethod.Invoke(unitOfWork, new Object[] { item });
}

static void ProcessAutoDocketField(Publisher item, cAutoDocketField f, List<cDocketCode> docketCodes, cCase courtCase)
{
    // The same docket code triggered by several auto fields is written only once per entity.
    if (!docketCodes.Contains(f.DocketCode))
        docketCodes.Add(f.DocketCode);
}

public static void AutoDocket(Publisher item, BenchmarkMainModuleUnitOfWork unitOfWork, List<cDocketCode> docketCodes, cCase courtCase, int jailServiceUserPartyId)
{
    if (item != null)
    {
        int iNumber = 0;
        foreach (var dc in docketCodes)
        {
            iNumber++;
            var outdocketstring = string.Empty;
            bool bError = false;
            try
            {
                var docketText = dc.DocketText;
                // Template names written for another context are rewritten to the names the parser
                // resolves here.
                if (docketText.Contains("ParentCaseParties.GetByCasePartyID"))
                {
                    var tempstring = docketText.Replace("ParentCaseParties.GetByCasePartyID", "GlobalClass.GetByCasePartyID");
                    docketText = tempstring;
                }
                // This branch assumes the item is a cCaseEvent. Its event type is loaded and
                // attached so that the rewritten path resolves.
                if (docketText.Contains("CaseEventTypeDescription"))
                {
                    var ce = (cCaseEvent)item;
                    var o = ce.CourtEvent;
                    var et = unitOfWork.EventTypes.Where(x => o.EventTypeID.HasValue && o.EventTypeID.Value == x.EventTypeID).FirstOrDefault();
                    var desc = et.EventTypeDescription;
                    o.EventType = et;
                    var tempstring = docketText.Replace("CaseEventTypeDescription", "CourtEvent.EventType.EventTypeDescription");
                    docketText = tempstring;
                    if (docketText.Contains("ParentEvent"))
                    {
                        tempstring = docketText.Replace("ParentEvent", "CourtEvent");
                        docketText = tempstring;
                    }
                }

                if (item.GetType() == typeof(cCaseProcessAction))
                {
                    var cpa = (cCaseProcessAction)item;
                    if (docketText.Contains("{{ProcessActionTypeDescription}}"))
                    {
                        var desc = unitOfWork.ProcessActionTypes.Where(x => cpa.ProcessActionTypeID.HasValue && cpa.ProcessActionTypeID.Value == x.ProcessActionTypeID).FirstOrDefault();
                        if (desc != null)
                        {
                            var tempstring = docketText.Replace("{{ProcessActionTypeDescription}}", desc.ProcessActionTypeDescription);
                            docketText = tempstring;
                        }
                    }

                    if (docketText.Contains("GlobalClass.Lookups.GetDescriptionForCode"))
                    {
                        var lu = unitOfWork.Lookups.Where(x => x.Code == cpa.ExecuteStatusCode && x.LookupGroup == "ExecuteStatus").FirstOrDefault();
                        if (lu != null && !string.IsNullOrEmpty(lu.Description))
                        {
                            // Only this exact placeholder text is replaced. Other spellings that
                            // pass the Contains check are left for the parser.
                            var tempstring = docketText.Replace("{{GlobalClass.Lookups.GetDescriptionForCode(ExecuteStatusCode,\"ExecuteStatus\")}}", lu.Description);
                            docketText = tempstring;
                        }
                    }

                    if (docketText.Contains("GlobalClass.PartyAgencies.GetByID"))
                    {
                        var pId = cpa.AcceptedByUserID.GetValueOrDefault();
                        var p = unitOfWork.Parties.Where(x =>x.PartyID==pId).FirstOrDefault();
                        if (p != null && !string.IsNullOrEmpty(p.DisplayName))
                        {
                            var tempstring = docketText.Replace("{{GlobalClass.PartyAgencies.GetByID(AcceptedByUserID).DisplayName}}", p.DisplayName);
                            docketText = tempstring;
                        }
                    }

                }

                // Each docket code gets its own parser. A parse exception or error flag means no
                // docket is written for that code.
                using (var cd = new FENRIZAParser(false, false))
                {
                    cd.OwnerObject = item;
                    cd.Text = docketText;
                    outdocketstring = cd.Run(ref bError, true);
                }
            }
            catch (Exception)
            {
                bError = true;
            }

            if (!bError && outdocketstring.Length > 0)
            {
                /*create a new docket*/
                cCaseDocket newDocket = null;

                // For one-occurrence codes, an existing docket from the same code, table and row
                // is updated in place instead of being duplicated.
                if (dc.OneOccurrenceOnly == true)
                    newDocket = courtCase.CaseDockets.Where(d =>
                                     d.DocketCodeID == dc.DocketCodeID &&
                                     d.SourceTableName == ((IPublisher)item).TableName
                                     && d.SourceTableID == ((IPublisher)item).ID)
                                 .FirstOrDefault();

                if (newDocket == null)
                {
                    newDocket = new cCaseDocket()
                    {
                        DocketIcon = 1,
                        DocketCodeID = dc.DocketCodeID,
                        DocketText = outdocketstring,
                        SourceTableID = ((IPublisher)item).ID,
                        SourceTableName = ((IPublisher)item).TableName,    
                        CreateDate = DateTime.Now,
                        ModifyDate = DateTime.Now,
                        CCISSequenceNumber = courtCase.CaseDockets.Count() + 1
                    };
                }
                else
                {
                    newDocket.DocketIcon = 1;
                    newDocket.SourceTableName = ((IPublisher)item).TableName;
                    newDocket.SourceTableID = ((IPublisher)item).ID;
                    newDocket.DocketText = outdocketstring;
                    newDocket.ModifyDate = DateTime.Now;
                }


                /* Hide a process action docket from the web only when the related process action type
                 * is an active process, so that dockets pertaining to active processes are not shown web side. */
                if (item.GetType() == typeof(cCaseProcessAction))
                {
                    var cpa = (cCaseProcessAction)item;
                    var pat = unitOfWork.ProcessActionTypes.Where(x => cpa.ProcessActionTypeID.HasValue && cpa.ProcessActionTypeID.Value == x.ProcessActionTypeID).FirstOrDefault();
                    // 2 hides the docket from the web when the process type is an active process.
                    // Otherwise 0 shows it.
                    if (pat != null && pat.ActiveProcess.GetValueOrDefault())
                        newDocket.HideFromWeb = 2;
                    else
                        newDocket.HideFromWeb = 0;
                }

                /*try get due date*/
                DateTime dDate = DateTime.MinValue;
                // The default date expression is parsed against the item. Any failure or
                // unparsable result leaves MinValue, which falls back to now.
                if (!string.IsNullOrWhiteSpace(dc.DocketDateDefault) && !string.IsNullOrEmpty(dc.DocketDateDefault))
                {
                    using (var lu = new FENRIZAParser(false, false))
                    {
                        lu.OwnerObject = item;
                        lu.Text = dc.DocketDateDefault;
                        var outString = string.Empty;

                        try
                        {
                            outString = lu.Run(ref bError, true);
                        }
                        catch (Exception)
                        {
                            bError = true;
                        }

                        if (outString.Length > 0 && !bError)
                        {
                            DateTime.TryParse(outString, out dDate);
                        }
                    }
                }
                newDocket.DocketDate = dDate == DateTime.MinValue ? DateTime.Now : dDate;
                newDocket.CreateByUserID = jailServiceUserPartyId;
                newDocket.ModifyByUserID = jailServiceUserPartyId;

                // An ID of 0 means the docket has not been saved yet.
                if (newDocket.CaseDocketID == 0)
                    MarkItemAsAdded(newDocket, unitOfWork);
                else
                    MarkItemAsModified(newDocket, unitOfWork);

                // The docket is added to the case collection even when it was found there already.
                courtCase.CaseDockets.Add(newDocket);

                // The commit runs before the sequence number is set, because the stored procedure
                // needs the saved CaseDocketID.
                unitOfWork.CommitAndRefreshChangesAudit(true, true);

                SetDocketSequenceNumberForCaseDocket(newDocket, unitOfWork);
            }
        }
    }
}

/*private method to set the CCIS docket sequence number for a case docket*/
static void SetDocketSequenceNumberForCaseDocket(cCaseDocket pCaseDocket, BenchmarkMainModuleUnitOfWork unitOfWork)
{
    if (pCaseDocket != null && pCaseDocket.CourtCase != null)
    {
        // The per-date sequence is derived from the docket date's short date string, then saved
        // with a second commit.
        pCaseDocket.DocketSequenceNumber = unitOfWork.win_SetGetNextDocketSequenceNumberForCaseByDate_2_5(
            pCaseDocket.CourtCase.CaseID,
             pCaseDocket.DocketDate.GetValueOrDefault().ToShortDateString(),
            pCaseDocket.CaseDocketID).FirstOrDefault();

        MarkItemAsModified(pCaseDocket, unitOfWork);

        unitOfWork.CommitAndRefreshChangesAudit(true, true);
    }
}

static void ProcessAutoTaskField(Publisher item, cAutoTaskField f, List<int> taskTypeIds, cCase courtCase)
{
    // A task type is queued only if it is not already queued and the case has no open task of that
    // type for the same source row. A null or false Complete counts as open.
    if (!taskTypeIds.Contains(f.TaskTypeID.GetValueOrDefault()) &&
        courtCase.CaseTasks.Where(x => x.TaskTypeID == f.TaskTypeID.Value && x.SourceTableName == ((IPublisher)item).TableName && x.SourceTableID == ((IPublisher)item).ID && (!x.Complete.HasValue || !x.Complete.Value)).FirstOrDefault() == null)
    {
        taskTypeIds.Add(f.TaskTypeID.GetValueOrDefault());
    }
}

public static void AutoTask(Publisher item, BenchmarkMainModuleUnitOfWork unitOfWork, List<int> taskTypeIds, cCase courtCase, int jailServiceUserPartyId)
{
    if (item != null)
    {
        for (int x = 0; x < taskTypeIds.Count(); x++)
        {
            var ttId = taskTypeIds[x];
            cTaskType tt = unitOfWork.TaskTypes.Where(et => et.TaskTypeID == ttId).FirstOrDefault();
            int iDefaultExcludeWeekends = 0;
            // Both settings are assumed to exist. A non-numeric value parses as 0.
            var ew = unitOfWork.Settings.Where(s => s.SettingKey == "DefaultExcludeWeekends" && s.SettingCategory == "DueDateCalculation").FirstOrDefault();
            var eh = unitOfWork.Settings.Where(s => s.SettingKey == "DefaultExcludeHolidays" && s.SettingCategory == "DueDateCalculation").FirstOrDefault();
            Int32.TryParse(ew.SettingValue, out iDefaultExcludeWeekends);
            int iDefaultExcludeHolidays = 0;
            Int32.TryParse(eh.SettingValue, out iDefaultExcludeHolidays);
            DateTime? dueDate = tt.GetDueDate(item, courtCase, iDefaultExcludeWeekends, iDefaultExcludeHolidays, unitOfWork.Holidays.ToList());
            var ct = new cCaseTask()
            {
                TaskTypeID = tt.TaskTypeID,
                TaskType = tt.TaskTypeCode,
                TaskDescription = tt.TaskTypeDescription,
                DueDate = dueDate >= System.Data.SqlTypes.SqlDateTime.MinValue.Value ? dueDate : null,
                Complete = false,
                Waived = false,
                SourceTableName = ((IPublisher)item).TableName,
                SourceTableID = ((IPublisher)item).ID,
                CreateByUserID = jailServiceUserPartyId,
                ModifyByUserID = jailServiceUserPartyId,
                CaseDocketID = 0,
                AssignedToPartyID = 0,
                Amount = 0
            };
            MarkItemAsAdded(ct, unitOfWork);
            courtCase.CaseTasks.Add(ct);
            // Each task is committed on its own, so an earlier task stays saved if a later one
            // fails.
            unitOfWork.CommitAndRefreshChangesAudit(true, true);
        } 
    }
}

static bool CheckConditionals(Publisher item, cAutoField field, cCase cCase)
{
    bool bValid = true;

    try
    {
        // An empty conditional always passes. Any exception while evaluating it suppresses the
        // docket or task.
        if (field != null && !string.IsNullOrEmpty(field.ConditionalCompares))
        {
            var uParse = new FENRIZAParser(false, false);
            bValid = CompareClause(field.ConditionalCompares, item, cCase, uParse);
        }
        else
            bValid = true;
    }
    catch (Exception)
    {
        // error parsing conditionals, return valid as false so the docket is not written
        return false;
    }

    return bValid;
}

/// <summary>
/// CompareClause method to take a series of clauses and set of conditions and return a bool as to weather the condition was
/// matched
/// 
/// the method is called recursively by the contained CompareString method. If this method encounters a nested clause, it will 
/// recursively call this method to evaluate the nested clause, then returns the value from that method. This is used to evaluate
/// the family of values within a nested clause against the value of the conjunctions between the outer clauses
/// </summary>
/// <param name="pCompareClause"></param>
/// <param name="item"></param>
/// <param name="cCase"></param>
/// <param name="pParser"></param>
/// <returns></returns>
static bool CompareClause(string pCompareClause, Publisher item, cCase cCase, FENRIZAParser pParser)
{
    bool bValid = true;
    string[] aryClause = null;
    string[] aryConjunctions = null;
    DetermineClauses(pCompareClause, ref aryClause, ref aryConjunctions, ref bValid);
    if (bValid == false) return bValid;
    // Test each AND/OR expression.
    for (int x = 0; x <= aryClause.GetUpperBound(0); x++)
    {
        if (Compare(aryClause[x], item, cCase, pParser) == false)
        {
            // The first clause has no conjunction before it, so its result alone seeds bValid.
            if (x > 0)
            {
                // A false clause after OR while the result so far is true keeps true. A false
                // clause after AND while the result is already false keeps false. Evaluation
                // moves on, so a later OR can still decide the result.
                if ((string.Compare(aryConjunctions[x], "OR", true) == 0))
                {
                    if (bValid == true)
                        continue;
                    else
                        bValid = true;
                }
                else if (bValid == false)
                    continue;
            }

            bValid = false;
        }
        else
        {
            if (x > 0)
            {
                // A true clause after OR makes the result true regardless of earlier false
                // clauses, and evaluation continues.
                if (string.Compare(aryConjunctions[x], "OR", true) == 0)
                {
                    // If evaluated, then disregard previous False values.
                    bValid = true;
                }
                else if (bValid == false)
                    continue;
            }

            bValid = true;
        }
    }

    return bValid;
}

/// <summary>
/// compares two strings where the strings are composed of the format text|datatype|comparisonoperator|text
/// </summary>
/// <param name="pCompareString"></param>
/// <param name="pItem"></param>
/// <returns></returns>
static bool Compare(string pCompareString, Publisher pItem, cCase pCase, FENRIZAParser pParser)
{
    bool bMatch = true;
    bool hasError = false;
    try
    {
        /*check if the clause is nested*/
        if (pCompareString.Contains("["))
            return CompareClause(pCompareString, pItem, pCase, pParser);
        try
        {
            // Nested try blocks swallow errors after parsing, and Compare then returns true.
            string[] ary;
            string leftValue, lft, datatype, op, rgt;
            string rightValue;
            // A clause must have the form left|datatype|operator|right. Fewer than four parts
            // throws, the exception is swallowed below, and the clause then counts as true.
            ary = pCompareString.Split(@"|".ToArray());
            lft = ary[0];
            datatype = ary[1];
            op = ary[2];
            rgt = ary[3];

            /*data types include int32, integer, int, int16, decimal, boolean, string and datetime*/
            try
            {
                rightValue = string.Empty;
                leftValue = string.Empty;
                leftValue = Parse(lft, pCase, pItem, ref hasError,  pParser);
                if (hasError)
                    return false;
            }
            catch (Exception)
            {
                return false;
            }

            try
            {
                rightValue = Parse(rgt, pCase, pItem, ref hasError,  pParser);
                if (hasError)
                    return false;
            }
            catch
            {
                return false;
            }


            // An unrecognised datatype falls through the switch, and the clause returns the
            // initial true.
            switch (datatype.ToLower())
            {
                case "int32":
                case "integer":
                case "int":
                case "int16":
                    int int1, int2;
                    // Any side that does not parse as the declared type makes the clause false
                    // rather than throwing.
                    if (Int32.TryParse(leftValue, out int1) == false
                        || Int32.TryParse(rightValue, out int2) == false)
                        return false;
                    return CompareFields(int1, int2, op);
                case "decimal":
                case "dec":
                    decimal dec1, dec2;
                    if (Decimal.TryParse(leftValue, out dec1) == false
                        || Decimal.TryParse(rightValue, out dec2) == false)
                        return false;
                    return CompareFields(dec1, dec2, op);
                case "date":
                case "datetime":
                    DateTime date1, date2;
                    if (DateTime.TryParse(leftValue, out date1) == false
                        || DateTime.TryParse(rightValue, out date2) == false)
                        return false;
                    return CompareFields(date1, date2, op);
                case "boolean":
                    bool bool1, bool2;
                    if (bool.TryParse(leftValue, out bool1) == false
                        || bool.TryParse(rightValue, out bool2) == false)
                        return false;
                    return CompareFields(bool1, bool2, op);
                case "string":
                    {
                        // Both sides are lowercased and then also compared case-insensitively, so
                        // string comparisons never depend on case.
                        return CompareFields(leftValue.ToLower(), rightValue.ToLower(), op);
                    }
            }
        }
        catch (Exception)
        {
        }
    }
    catch (Exception)
    {
    }

    return bMatch;
}

/// <summary>
/// finds AND/OR clauses in the CompareText
/// </summary>
/// <param name="pClause"></param>
/// <param name="paryClause"></param>
/// <param name="paryConjunctions"></param>
/// <param name="bReturn"></param>
static void DetermineClauses(string pClause, ref string[] paryClause, ref string[] paryConjunctions, ref bool bReturn)
{
    // When any '[' is present, AND/OR scanning is switched off for the whole string, so top-level
    // conjunctions are only those found between bracketed snippets.
    bool bNested = pClause.Contains("[");
    var lstSnippets = new List<Snippet>();
    Snippet snippet = null;
    // Brackets are counted, not matched by position: a snippet closes only when the running ']'
    // count equals the running '[' count, and both counts then reset to zero. Text between closed
    // snippets becomes the conjunction.
    int iStart, iEnd, iStartSnip = default(int);
    int StartBracket = 0, EndBracket = 0;
    bool SnipActive = false;
    bool Quotes = false;
    //For the last character, we don't have to worry
    int CharsLeft = pClause.Length - 1;
    // Add a dummy conjunction for no operator for first character position;
    var lstConjunctions = new List<string>();
    // The empty first entry keeps aryConjunctions[x] aligned with aryClause[x]: conjunction x
    // joins clause x-1 and clause x.
    lstConjunctions.Add("");
    for (iStart = 0; iStart <= pClause.Length - 1; iStart++)
    {
        /*set start bracket if in nested clause*/
        if (string.Compare(pClause.Substring(iStart, 1), "[", true) == 0)
        {
            StartBracket = StartBracket + 1;
            if (!SnipActive)
            {
                /*set snippet active and record start index*/
                SnipActive = true;
                iStartSnip = iStart;
            }
        }

        /*break snippet if in a nested clause and end bracket found*/
        if (string.Compare(pClause.Substring(iStart, 1), "]", true) == 0)
        {
            EndBracket = EndBracket + 1;
            if (SnipActive && EndBracket == StartBracket)
            {
                SnipActive = false;
                snippet = new Snippet();
                snippet.StartIndex = iStartSnip;
                snippet.EndIndex = iStart;
                snippet.Text = pClause.Substring(snippet.StartIndex + 1, snippet.EndIndex - snippet.StartIndex - 1);
                lstSnippets.Add(snippet);
                StartBracket = 0;
                EndBracket = 0;
            }
        }

        // '{' and '}' toggle a single flag rather than a depth, so AND/OR inside a {...}
        // replacement field is not treated as a conjunction.
        if (string.Compare(pClause.Substring(iStart, 1), "{", true) == 0)
        {
            Quotes = true;
        }
        if (string.Compare(pClause.Substring(iStart, 1), "}", true) == 0)
        {
            Quotes = false;
        }

        /*if not nested, and not within the text to parse phrase, then find snippets*/
        if (!bNested && !Quotes)
        {
            // The word is matched case-insensitively and only as a whole word, so a field name
            // containing "and" or "or" outside braces does not split the clause.
            if (CharsLeft >= iStart + 2 && string.Compare(pClause.Substring(iStart, 3), "AND", true) == 0 && IsWhiteSpaceAt(pClause, iStart - 1) && IsWhiteSpaceAt(pClause, iStart + 3))
            {
                snippet = new Snippet();
                snippet.StartIndex = iStartSnip;
                snippet.EndIndex = iStart - 1;
                snippet.Text = pClause.Substring(snippet.StartIndex, snippet.EndIndex - snippet.StartIndex + 1).Trim();
                lstSnippets.Add(snippet);
                iStartSnip = iStart + 3;
            }

            if (!Quotes && CharsLeft >= iStart + 1 && string.Compare(pClause.Substring(iStart, 2), "OR", true) == 0 && IsWhiteSpaceAt(pClause, iStart - 1) && IsWhiteSpaceAt(pClause, iStart + 2))
            {
                snippet = new Snippet();
                snippet.StartIndex = iStartSnip;
                snippet.EndIndex = iStart - 1;
                snippet.Text = pClause.Substring(snippet.StartIndex, snippet.EndIndex - snippet.StartIndex + 1).Trim();
                lstSnippets.Add(snippet);
                iStartSnip = iStart + 2;
            }
        }
    }

    // An unequal bracket count makes the whole conditional invalid, and CompareClause then returns
    // false without evaluating anything.
    if (StartBracket != EndBracket)
    {
        bReturn = false;
        return;
    }

    /*add the clause following the last conjunction*/
    if (!bNested && lstSnippets.Count > 0)
    {
        snippet = new Snippet();
        snippet.StartIndex = iStartSnip;
        snippet.EndIndex = pClause.Length - 1;
        snippet.Text = pClause.Substring(snippet.StartIndex).Trim();
        lstSnippets.Add(snippet);
    }

    /*if there are no snippets, the clause is the whole condition phrase*/
    if (lstSnippets.Count == 0)
    {
        snippet = new Snippet();
        snippet.StartIndex = 0;
        snippet.EndIndex = pClause.Length - 1;
        snippet.Text = pClause;
        lstSnippets.Add(snippet);
    }
    /*get and set all conjunctions*/
    string otherString = string.Empty;
    if (lstSnippets.Count > 1)
    {
        for (iEnd = 0; iEnd <= lstSnippets.Count - 2; iEnd++)
        {
            otherString = pClause.Substring(lstSnippets[iEnd].EndIndex + 1, lstSnippets[iEnd + 1].StartIndex - lstSnippets[iEnd].EndIndex - 1);
            lstConjunctions.Add(otherString.Trim().ToUpper());
        }
    }

    var lstClauses = new List<string>();
    for (iEnd = 0; iEnd <= lstSnippets.Count - 1; iEnd++)
        lstClauses.Add(lstSnippets[iEnd].Text.Trim());
    paryClause = lstClauses.ToArray();
    paryConjunctions = lstConjunctions.ToArray();
    lstSnippets.Clear();
    lstClauses.Clear();
    lstConjunctions.Clear();
}

/// <summary>AND/OR join compares only with white space on both sides, as in the court business layer's conditions, so a value such as "OR" or "floor" stays whole.</summary>
static bool IsWhiteSpaceAt(string pText, int pIndex)
{
    return pIndex >= 0 && pIndex < pText.Length && char.IsWhiteSpace(pText[pIndex]);
}

/// <summary>
/// parses a string to find replacement fields ({} brackets) and parses the string left to right in order to 
/// process the string correctly by nesting the string processing within the field
/// </summary>
static string Parse(string pTextToParse, cCase pCase, object pItem,
                           ref bool bError,   FENRIZAParser pParser)
{
    bError = false;

    // Initialize variables.
    int iStart = -1;
    int iEnd = -1;
    string sField = string.Empty;
    string sFieldValue = string.Empty;

    // Search for begin quote char {{.
    for (int x = 0; x <= pTextToParse.Length - 2; x++)
    {
        // Each "{{" found updates the start, so with nested or repeated openers the innermost one
        // before the first "}}" is used. The text is then rebuilt and rescanned from the beginning
        // by the recursive call.
        if ((string.Compare(pTextToParse.Substring(x, 2), "{{") == 0))
        {
            iStart = x; // First quote found.
        }

        // Search for end quote char }}.
        if ((string.Compare(pTextToParse.Substring(x, 2), "}}") == 0))
        {
            iEnd = x; // End quote found.

            // Extract only the quoted name.
            sField = pTextToParse.Substring(iStart, iEnd - iStart + 2);
            // Get field value.
            if (sField.Contains("ParentCase."))
            {
                // when the replacement field contains the phrase "ParentCase", ignore the 
                // phrase when parsing the replacement field
                sFieldValue = ParsePhrase(sField.Replace("ParentCase.", ""), pCase, ref bError,  pParser);
            }
            else
                sFieldValue = ParsePhrase(sField, pItem, ref bError,  pParser);


            // processing error. Return the replacement field if found, otherwise, empty
            // string.
            if (bError)
                return sFieldValue;

            // Replace field with value.
            pTextToParse = pTextToParse.Remove(iStart, iEnd - iStart + 2);

            // Insert the value at the position of the quote character.
            if ((pTextToParse.Length - 1) >= iStart)
                pTextToParse = pTextToParse.Insert(iStart, sFieldValue);
            else
                pTextToParse += sFieldValue;

            // Recursive call to this function with remainder of text to be
            // parsed.
            return Parse(pTextToParse, pCase, pItem, ref bError,  pParser);
        }
    }

    // Test for characters in the text to parse and contains the phrase "ParentCase"
    if (pTextToParse.Contains("ParentCase."))
    {
        // When the replacement field contains the phrase "ParentCase", ignore the 
        // phrase when parsing the replacement field
        return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, ref bError, pParser);
    }
    else return ParsePhrase(pTextToParse, pCase, ref bError,  pParser);
}

/// <summary> 
/// the recursive component of parsing the text to find and parse each replacement field
/// </summary> 
static string ParsePhrase(string pPhraseToParse, object pObjectToParse, ref bool bError,  FENRIZAParser pParser)
{
    // The parser instance is shared across all clauses of one conditional, so Text and OwnerObject
    // are overwritten on every call.
    bError = false;
    pParser.Text = pPhraseToParse;
    pParser.OwnerObject = pObjectToParse;
    return pParser.Run(ref bError, true);
}

static bool CompareFields(decimal dec1, decimal dec2, string CompareType)
{
    switch (CompareType)
    {
        case "<":
            if (dec1 < dec2)
                return true;
            break;
        case "<=":
            if (dec1 <= dec2)
                return true;
            break;
        case ">":
            if (dec1 > dec2)
                return true;
            break;
        case ">=":
            if (dec1 >= dec2)
                return true;
            break;
        case "=":
            if (dec1 == dec2)
                return true;
            break;
        case "<>":
            if (dec1 != dec2)
                return true;
            break;
        // Unknown operators compare as false.
        default:
            return false;
    }
    return false;
}

static bool CompareFields(int int1, int int2, string CompareType)
{
    switch (CompareType)
    {
        case "<":
            if (int1 < int2)
                return true;
            break;
        case "<=":
            if (int1 <= int2)
                return true;
            break;
        case ">":
            if (int1 > int2)
                return true;
            break;
        case ">=":
            if (int1 >= int2)
                return true;
            break;
        case "=":
            if (int1 == int2)
                return true;
            break;
        case "<>":
            if (int1 != int2)
                return true;
            break;
        default:
            return false;
    }
    return false;
}
static bool CompareFields(DateTime date1, DateTime date2, string CompareType)
{
    switch (CompareType)
    {
        case "<":
            if (date1 < date2)
                return true;
            break;
        case "<=":
            if (date1 <= date2)
                return true;
            break;
        case ">":
            if (date1 > date2)
                return true;
            break;
        case ">=":
            if (date1 >= date2)
                return true;
            break;
        case "=":
            if (date1 == date2)
                return true;
            break;
        case "<>":
            if (date1 != date2)
                return true;
            break;
        default:
            return false;
    }
    return false;
}
static bool CompareFields(Boolean bool1, Boolean bool2, string CompareType)
{
    switch (CompareType)
    {
        // Booleans support only "=" and "<>". Ordering operators are false.
        case "=":
            if (bool1 == bool2)
                return true;
            break;
        case "<>":
            if (bool1 != bool2)
                return true;
            break;
        default:
            return false;
    }
    return false;
}
static bool CompareFields(string string1, string string2, string CompareType)
{
    switch (CompareType)
    {
        case "<":
            if (string.Compare(string1, string2, true) < 0)
                return true;
            break;
        case "<=":
            if (string.Compare(string1, string2, true) <= 0)
                return true;
            break;
        case ">":
            if (string.Compare(string1, string2, true) > 0)
                return true;
            break;
        case ">=":
            if (string.Compare(string1, string2, true) >= 0)
                return true;
            break;
        case "=":
            if (string.Compare(string1, string2, true) == 0)
                return true;
            break;
        case "<>":
            if (string.Compare(string1, string2, true) != 0)
                return true;
            break;
        default:
            return false;
    }
    return false;
}

 }
}
