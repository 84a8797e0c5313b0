/*
 * Builds audit rows for change-tracked entities so they can be saved with them. SaveAuditRecords
 * filters the entities, derives a table name from each entity's type name, and picks INSERT,
 * UPDATE or DELETE from the tracker state. It then writes old and new property values as XML
 * through LINQ to XML and a FastMember TypeAccessor, removes the outer element, and queues the row
 * on the object set. Every row gets the static LoginHistoryID, so that value must be set before
 * SaveAuditRecords runs. CreateLoginHistoryRecord builds a separate login record.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using FENRIZA.Domain.Core.Entities;
using System.Data.Entity.Core.Objects;
using Benchmark.Domain.MainModule.Entities;
using System.Runtime.Serialization;
using System.Reflection;
using System.Xml.Linq;
using FastMember;

namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork
{
    internal static class AuditHelper
    {
        /// <summary>
        /// Static, so one value is shared by all callers in the process; it starts at 0 until
        /// assigned and is copied onto each audit row.
        /// </summary>
        private static int _LoginHistoryID = 0; 
        public static int LoginHistoryID
        {
            get
            {
                return _LoginHistoryID;
            }
            set
            {
                _LoginHistoryID = value;
            }
        }
        /// <summary>
        /// Save all the audits for the entities collection
        /// </summary>
        /// <param name="entities">The entities to save audits for</param>
        /// <param name="audits">The object set to save the audits to</param>
        public static void SaveAuditRecords(List<IObjectWithChangeTracker> entities, IObjectSet<cAudit> audits)
        {
            // Modified entities with no original values are skipped because there is nothing to
            // compare, while Added and Deleted entities are kept either way. Audit, service log
            // and login history types are excluded so that writing those rows never creates more
            // audit rows. The query is deferred, so Count() and the foreach each run it again.
            var validEntities = entities.Where(x =>
                //Only those entities that are modified, added or deleted
                x.ChangeTracker.State != ObjectState.Unchanged &&   
                (x.ChangeTracker.OriginalValues.Count() > 0 || x.ChangeTracker.State != ObjectState.Modified) &&
                x.GetType() != typeof(cAudit) &&
                x.GetType() != typeof(cServiceLog) &&
                x.GetType() != typeof(cLoginHistory));

            //iterate through all the valid entities
            if (validEntities.Count() > 0)
            {
                foreach (var entity in validEntities)
                {
                    //create a new audit record for each entity  

                    var newAudit = new cAudit
                    {
                        OBTS = false,
                        OldXml = string.Empty,
                        NewXml = string.Empty,
                        ParentTableID = entity.ParentTableID,
                        ParentTableName = string.IsNullOrEmpty(entity.ParentTableName) ? string.Empty : entity.ParentTableName,
                        CreateDate = DateTime.Now
                    };
                    string tableName = string.Empty;
                    // A name starting with "tbl" is used as is; one starting with "c" becomes
                    // "tbl" plus the rest, e.g. cCustomer gives IndexOf 0 and so "tblCustomer".
                    // Any other name leaves tableName empty.
                    if (entity.GetType().Name.StartsWith("tbl"))
                    {
                        tableName = entity.GetType().Name;
                    }
                    else if (entity.GetType().Name.StartsWith("c"))
                    {
                        var pos = entity.GetType().Name.IndexOf("c");
                        tableName = string.Format("tbl{0}", entity.GetType().Name.Substring(pos + 1));
                    }
                    newAudit.SourceTableName = tableName;
                    
                    // Each audited entity must implement IPublisher, or this cast throws
                    // InvalidCastException.
                    newAudit.SourceTableID = ((IPublisher)entity).ID;
                    // ModifyByUserID is nullable, so a null or zero value falls back to
                    // CreateByUserID, e.g. null and 7 gives 7. The Added and Deleted branches
                    // below overwrite this.
                    newAudit.CreateByUserID = entity.ModifyByUserID > 0 ? entity.ModifyByUserID : entity.CreateByUserID;
                    newAudit.LoginHistoryID = LoginHistoryID;
                    var type = entity.GetType();
                    var typeAccess = TypeAccessor.Create(type);
                    // Only these three states set Action and XML; any other state leaves Action
                    // unset and both XML strings empty.
                    switch (entity.ChangeTracker.State)
                    {
                        case ObjectState.Modified:
                            newAudit.Action = "UPDATE";
                            // OldXml comes from the tracker's original values. NewXml reads the
                            // current value of those same keys, so the two documents list matching
                            // properties.
                            newAudit.OldXml = SerializeOldXml(newAudit, entity);
                            newAudit.NewXml = SerializeNewXml(newAudit, entity, typeAccess);
                            newAudit.ModifyByUserID = entity.ModifyByUserID;
                            break;
                        case ObjectState.Added:
                            newAudit.Action = "INSERT";
                            newAudit.NewXml = SerializeObject(entity,newAudit.SourceTableName, typeAccess);
                            // For inserts both user IDs come from ModifyByUserID, or 0 when it is
                            // null, which replaces the fallback set above.
                            newAudit.ModifyByUserID = newAudit.CreateByUserID = entity.ModifyByUserID ?? 0;
                            newAudit.CreateByUserID = entity.ModifyByUserID ?? 0;
                            break;
                        case ObjectState.Deleted:
                            newAudit.Action = "DELETE";
                            // A delete stores the whole entity as OldXml and leaves NewXml empty.
                            newAudit.OldXml = SerializeObject(entity,newAudit.SourceTableName, typeAccess);
                            newAudit.ModifyByUserID = entity.ModifyByUserID;
                            newAudit.CreateByUserID = entity.ModifyByUserID ?? 0;
                            break;
                    }
                    // Removes the wrapper tags, e.g. "<tblCustomer><Name>A</Name></tblCustomer>"
                    // becomes the inner Name element. An element with no children prints as
                    // "<tblCustomer />", which neither Replace matches, so it stays.
                    if (!string.IsNullOrEmpty(newAudit.OldXml))
                    {
                        newAudit.OldXml = newAudit.OldXml.Replace(string.Format("<{0}>", tableName), string.Empty);
                        newAudit.OldXml = newAudit.OldXml.Replace(string.Format("</{0}>", tableName), string.Empty);
                    }
                    if (!string.IsNullOrEmpty(newAudit.NewXml))
                    {
                        newAudit.NewXml = newAudit.NewXml.Replace(string.Format("<{0}>", tableName), string.Empty);
                        newAudit.NewXml = newAudit.NewXml.Replace(string.Format("</{0}>", tableName), string.Empty);
                    }
                    // AddObject only queues the row; it is written when the caller's context
                    // saves.
                    audits.AddObject(newAudit);
                }
            }
        }

        /// <summary>
        /// Check to make sure the property is an audit type
        /// </summary>
        /// <param name="pName">Property name</param>
        /// <returns>Is the property an audit type</returns>
        private static bool IsAuditType(IObjectWithChangeTracker entity, string pName)
        {
            // Runs reflection on every call. Only public instance properties declared on the
            // entity's own type count, so inherited ones return false. Nullable value types need
            // their own checks because Nullable<T> is not primitive, and string is not primitive
            // either. Names are compared case-insensitively, so "name" matches a Name property.
            var props = entity.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public | BindingFlags.DeclaredOnly)
                .Where(x => 
                    //Only those attribute decorated property types that are primitives or of type datetime and not of type change tracker or byte array
                    Attribute.IsDefined(x, typeof(DataMemberAttribute)) &&
                    x.PropertyType != typeof(ObjectChangeTracker) &&
                    x.PropertyType != typeof(byte[]) &&
                    (x.PropertyType.IsPrimitive ||
                    x.PropertyType == typeof(DateTime) ||
                    x.PropertyType == typeof(DateTime?) ||
                    x.PropertyType == typeof(int?) ||
                    x.PropertyType == typeof(short) ||
                    x.PropertyType == typeof(short?) ||
                    x.PropertyType == typeof(decimal) ||
                    x.PropertyType == typeof(decimal?) ||
                    x.PropertyType == typeof(bool) ||
                    x.PropertyType == typeof(bool?) ||
                    x.PropertyType == typeof(string)))
                .Where(x => string.Compare(x.Name, pName, true) == 0);
            if (props != null && props.Count() > 0)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// HostAddress holds the name of the machine running this code, not the client's. The
        /// record is only built here; the caller must add and save it.
        /// </summary>
        public static cLoginHistory CreateLoginHistoryRecord(int userID, string loginSource)
        {
            return new cLoginHistory{
                                    UserId = userID,
                                    CreateByUserID = userID,
                                    LoginSource = loginSource,
                                    HostAddress = System.Environment.MachineName,
                                    LoginFailed = false};
        }
        /// <summary>
        /// Serialize the old object xml
        /// </summary>
        /// <param name="newAudit">The audit record to use the SourceTableName for</param>
        /// <param name="entity">The entity to serialize</param>
        /// <returns>The 1-dimensional serialized string</returns>
        private static string SerializeOldXml(cAudit newAudit, IObjectWithChangeTracker entity)
        {
            //use linq to xml to create a serialized xml
            var xmlSerializer = new XElement(newAudit.SourceTableName,
                (from pName in entity.ChangeTracker.OriginalValues
                select new XElement(
                        pName.Key,
                        pName.Value))
                        .Where(v =>
                            //Only add properties that are serializable
                            IsAuditType(entity, v.Name.ToString())
                        ));
            // Elements are built first and then filtered by name, so every original-value key must
            // be a valid XML name or the XElement constructor throws.
            return xmlSerializer.ToString();
        }
        /// <summary>
        /// Unlike the old-value version, this one filters keys before building elements. Each value
        /// is read by property name through the TypeAccessor, so a key with no matching property
        /// would fail there.
        /// </summary>
        private static string SerializeNewXml(cAudit newAudit, IObjectWithChangeTracker entity, TypeAccessor typeAccess)
        {
            //use linq to xml to create a serialized xml
            var xmlSerializer = new XElement(newAudit.SourceTableName,
                from pName in entity.ChangeTracker.OriginalValues.Where(v =>
                        //Only add properties that are serializable
                        IsAuditType(entity, v.Key)
                        )
                select new XElement(
                        pName.Key,
                        typeAccess[entity, pName.Key])
                 );
            return xmlSerializer.ToString();
        }
        /// <summary>
        /// Uses the same type filter as IsAuditType, but over every qualifying property rather than
        /// only tracked ones, so inserts and deletes show the full row. A null property value
        /// produces an empty element.
        /// </summary>
        private static string SerializeObject(IObjectWithChangeTracker entity,string tableName, TypeAccessor typeAccess)
        {
            //use linq to xml to create a serialized xml
            var xmlSerializer = new XElement(tableName,
                                 from p in entity.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public | BindingFlags.DeclaredOnly)
                                .Where(x => Attribute.IsDefined(x, typeof(DataMemberAttribute)) &&
                                    x.PropertyType != typeof(ObjectChangeTracker) &&
                                    x.PropertyType != typeof(byte[]) &&
                                    (x.PropertyType.IsPrimitive ||
                                        x.PropertyType == typeof(DateTime) ||
                                        x.PropertyType == typeof(DateTime?) ||
                                        x.PropertyType == typeof(int?) ||
                                        x.PropertyType == typeof(short) ||
                                        x.PropertyType == typeof(short?) ||
                                        x.PropertyType == typeof(decimal) ||
                                        x.PropertyType == typeof(decimal?) ||
                                        x.PropertyType == typeof(bool) ||
                                        x.PropertyType == typeof(bool?) ||
                                        x.PropertyType == typeof(string))) 
                                 select new XElement(
                                    p.Name,
                                       typeAccess[entity, p.Name])
                        );
            // XElement.ToString indents its output, which the tag removal in SaveAuditRecords
            // still matches because it replaces only the tag text.
            return xmlSerializer.ToString();
        }
    }
}
