namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data;
    using System.Data.Entity;
    using System.Data.Entity.Core;
    using System.Data.Entity.Core.EntityClient;
    using System.Data.Entity.Core.Metadata.Edm;
    using System.Data.Entity.Core.Objects;
    using System.Data.Entity.Core.Objects.DataClasses;
    using System.Globalization;
    using System.Linq;
    using FENRIZA.Domain.Core.Entities;

    /// <summary>
    ///     Wrapper around the SaveChanges method that will apply the self-tracking entity changes
    ///     based on the state of the entities.
    /// </summary>
    [System.Diagnostics.DebuggerNonUserCode]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("EF", "v 4.0")]
    public static class SelfTrackingEntitiesContextExtensions
    {
        /// <summary>
        /// This is a partial method facilitates and instead of code generated ApplyChanges method that implements the Save functionality
        /// Applies the generic <see cref="ObjectContext.ObjectStateManager.ChangeTracker"/> extension method for the given 
        /// entity, persisting the entity and all the child objects to the database
        /// </summary>
        public static void ApplyChanges<TEntity>(this ObjectSet<TEntity> objectSet, TEntity entity)
            where TEntity : class, IObjectWithChangeTracker
        {
            if (objectSet == null)
            {
                throw new ArgumentNullException("objectSet");
            }
            objectSet.Context.ApplyChanges(objectSet.EntitySet.EntityContainer.Name + "." + objectSet.EntitySet.Name, entity);
        }


        /// <summary>
        /// This is a partial method facilitates, "custom" and instead of the code that is generated in the ApplyChanges
        /// Applies the generic <see cref="ObjectContext.ObjectStateManager.ChangeTracker"/> extension method for the given 
        /// entity, persisting the entity and all the child objects to the database
        /// </summary>
        public static void ApplyChanges<TEntity>(this ObjectContext context, string entitySetName, TEntity entity)
            where TEntity : IObjectWithChangeTracker
        {
            if (context == null)
            {
                throw new ArgumentNullException("context");
            }
            if (string.IsNullOrEmpty(entitySetName))
            {
                throw new ArgumentException("String parameter cannot be null or empty.", "entitySetName");
            }
            if (entity == null)
            {
                throw new ArgumentNullException("entity");
            }

            var lazyLoadingEnabled = context.ContextOptions.LazyLoadingEnabled;
            
            try
            {
                context.ContextOptions.LazyLoadingEnabled = false;

                var entityIndex = AddHelper.AddAllEntities(context, entitySetName, entity);
                var allRelationships = new RelationshipSet(context, entityIndex.AllEntities);

                // Deleted items need to have their relationship keys populated
                // before attach/detach because the relationship keys cannot be populated once the entity
                // is deleted.
                foreach (var deletedEntity in entityIndex.AllEntities.Where(x => x.ChangeTracker.State == ObjectState.Deleted))
                {
                    HandleDeletedEntity(context, entityIndex, allRelationships, deletedEntity);
                }

                // Attach and detach all entities that are not deleted. We also populate the 
                // relationship keys now.
                foreach (var changedEntity in entityIndex.AllEntities.Where(x => x.ChangeTracker.State != ObjectState.Deleted))
                {
                    HandleEntity(context, entityIndex, allRelationships, changedEntity);
                }

                // Relationships are not considered part of the POCO Graph and we need to 
                // manually scan for these.
                foreach (var changedEntity in entityIndex.AllEntities)
                {
                    var entry = context.ObjectStateManager.GetObjectStateEntry(changedEntity);
                    foreach (var navProperty in GetCSpaceEntityType(context.MetadataWorkspace, changedEntity.GetType()).NavigationProperties)
                    {
                        var relatedEnd = entry.GetRelatedEnd(navProperty.Name);
                        if (!((AssociationType) relatedEnd.RelationshipSet.ElementType).IsForeignKey)
                        {
                            ApplyChangesToIndependentAssociation(context, changedEntity, entry, navProperty, relatedEnd, allRelationships);
                        }
                    }
                }

                // Apply all the relationship changes since we didn't apply them above
                foreach(var relationship in allRelationships)
                {
                    context.ObjectStateManager.ChangeRelationshipState(relationship.End0, relationship.End1,
                                                                       relationship.AssociationSet.ElementType.FullName,
                                                                       relationship.AssociationEndMembers[1].Name,
                                                                       relationship.State);
                }
            }
            finally
            {
                context.ContextOptions.LazyLoadingEnabled = lazyLoadingEnabled;
            }
        }

        private static void ApplyChangesToIndependentAssociation(ObjectContext context, IObjectWithChangeTracker changedEntity, ObjectStateEntry entry, NavigationProperty navProp, IRelatedEnd relatedEnd, RelationshipSet allRelationships)
        {
            var changeTracker = changedEntity.ChangeTracker;
            if (changeTracker.State == ObjectState.Added)
            {
                foreach(var relatedObject in relatedEnd)
                {
                    var relationshipEntry = context.ObjectStateManager.ChangeRelationshipState(changedEntity, relatedObject, navProp.Name, EntityState.Added);
                    allRelationships.Remove(relationshipEntry);
                }
            }
            else if (navProp.ToEndMember.RelationshipMultiplicity == RelationshipMultiplicity.Many)
            {
                ObjectList list;
                if (changeTracker.ObjectsRemovedFromCollectionProperties.TryGetValue(navProp.Name, out list))
                {
                    foreach (var removedEntity in list)
                    {
                        var deletedRelationshipEntry = context.ObjectStateManager.ChangeRelationshipState(changedEntity, removedEntity, navProp.Name, EntityState.Deleted);
                        allRelationships.Remove(deletedRelationshipEntry);
                    }
                }

                if (changeTracker.ObjectsAddedToCollectionProperties.TryGetValue(navProp.Name, out list))
                {
                    foreach (var addedEntity in list)
                    {
                        var addedRelationshipEntry = context.ObjectStateManager.ChangeRelationshipState(changedEntity, addedEntity, navProp.Name, EntityState.Added);
                        allRelationships.Remove(addedRelationshipEntry);
                    }
                }
            }
            else
            {
                object originalValue;
                if (changeTracker.OriginalValues.TryGetValue(navProp.Name, out originalValue))
                {
                    if (originalValue != null)
                    {
                        var deletedRelationshipEntry = context.ObjectStateManager.ChangeRelationshipState(entry.Entity, originalValue, navProp.Name, EntityState.Deleted);
                        allRelationships.Remove(deletedRelationshipEntry);
                    }

                    object currentValue = null;
                    foreach (var value in relatedEnd)
                    {
                        currentValue = value;
                        break;
                    }

                    if (currentValue != null)
                    {
                        var addedRelationshipEntry = context.ObjectStateManager.ChangeRelationshipState(changedEntity, currentValue, navProp.Name, EntityState.Added);
                        allRelationships.Remove(addedRelationshipEntry);
                    }
                }
            }
        }

        private static void HandleRelationshipKeys(ObjectContext context, EntityIndex entityIndex, RelationshipSet allRelationships, IObjectWithChangeTracker entity)
        {
            var changeTracker = entity.ChangeTracker;
            if (changeTracker.State == ObjectState.Unchanged || changeTracker.State == ObjectState.Modified || changeTracker.State == ObjectState.Deleted)
            {
                // Find all the references that are currently in use and make sure they
                // are in the right state.
                var fromEntry = context.ObjectStateManager.GetObjectStateEntry(entity);
                var fromEntityType = GetCSpaceEntityType(context.MetadataWorkspace, entity.GetType());

                foreach (var reference in EnumerateSaveReferences(context.ObjectStateManager.GetRelationshipManager(entity)))
                {
                    var associationSet = (AssociationSet) reference.RelationshipSet;
                    var fromEnd = associationSet.AssociationSetEnds[reference.SourceRoleName].CorrespondingAssociationEndMember;
                    var toEnd = associationSet.AssociationSetEnds[reference.TargetRoleName].CorrespondingAssociationEndMember;

                    var navProperty = fromEntityType.NavigationProperties.SingleOrDefault(
                            x => x.RelationshipType == associationSet.ElementType && x.FromEndMember == fromEnd && x.ToEndMember == toEnd);                    
                    
                    // The key to use as the target of the relationship
                    var savedKey = GetSavedReferenceKey(entityIndex, reference, entity, navProperty, changeTracker.ExtendedProperties);

                    // optional original key used for informing the various related entities of the change
                    var originalKeyExists = false;
                    object originalRelatedEndValue = null;
                    EntityKey originalKey = null;
                    if (changeTracker.OriginalValues != null)
                    {
                        if (navProperty != null)
                        {
                            originalKeyExists = changeTracker.OriginalValues.TryGetValue(navProperty.Name, out originalRelatedEndValue);
                        }
                        //If the entity has a null value for the property, we need to determine
                        //the current key of the related entity rather than the previous key        
                        //so we check if the original value of the reference is null and explicitly specify null as the original key
                        if (!originalKeyExists || originalRelatedEndValue == null)
                        {
                            originalKey = GetSavedReferenceKey(entityIndex, reference, entity, navProperty, changeTracker.OriginalValues);
                        }
                    }

                    if (savedKey != null)
                    {
                        ObjectStateEntry targetEntry;
                        
                        // If the target key is temporary and there is a relationship pointing
                        // to the same entity that is deleted, we need reapply the temporary key
                        // from the changed value and we replace the originalKey to remove the 
                        // old relationship. We cannot rely on crossing the relationship here
                        // since the real key will have been forgotten by now.
                        if (context.ObjectStateManager.TryGetObjectStateEntry(savedKey, out targetEntry) && targetEntry.Entity != null && targetEntry.State == EntityState.Deleted)
                        {
                            reference.EntityKey = null;
                            MoveSavedReferenceKey(reference, entity, navProperty, changeTracker.ExtendedProperties, changeTracker.OriginalValues);
                            originalKey = savedKey;
                        }
                        else // Create or update the relationship
                        {
                            CreateRelationship(context, reference, fromEntry.EntityKey, savedKey, originalKey == null ? EntityState.Unchanged : EntityState.Added);
                        }
                    }
                    else
                    {
                        savedKey = GetCurrentEntityKey(reference, context);
                    }

                    if (originalKey != null)
                    {
                        // We have an original key. Look to see if what we detached has been
                        // deleted. If it has, then we need to track this change ourselves
                        // so that we can properly cascade in any relationships.
                        ObjectStateEntry originalKeyEntry = null;
                        ObjectStateEntry explicitRelationshipEntry = null;

                        if (context.ObjectStateManager.TryGetObjectStateEntry(originalKey, out originalKeyEntry) && originalKeyEntry.Entity != null && originalKeyEntry.State == EntityState.Deleted)
                        {
                            allRelationships.Add(reference, fromEntry.Entity, originalKeyEntry.Entity, EntityState.Deleted);
                        }
                        else
                        {
                            // Now use the original key. This will detach the key. We need to keep
                            // track of the type of relationship that goes to this entity.
                            var savedState = DetachRelationship(context, reference, fromEntry, savedKey);
                            var originalRelatedEntityState = EntityState.Detached;
                            EntityReference originalRelatedEndReference = null;
                            EntityKey originalRelatedEntityKey = null;

                            // What we detached may actually cascade to delete other relationships.
                            // If 1) We removed the relationship by changing back to a previous key value,
                            // 2) the entity has a cascading delete, and 3) the related entities is the parent
                            // in the referential constraint, then we need to record this delete with the
                            // relationship manager so that it can cascade the appropriate deletes.
                            if (originalKeyEntry != null && originalKeyEntry.Entity != null && originalKeyEntry.RelationshipManager != null
                                    && associationSet.AssociationSetEnds[fromEnd.Name].CorrespondingAssociationEndMember.RelationshipMultiplicity != RelationshipMultiplicity.Many)
                            {
                                originalRelatedEndReference = originalKeyEntry.RelationshipManager.GetRelatedEnd(reference.RelationshipName, reference.SourceRoleName) as EntityReference;
                                originalRelatedEntityKey = GetCurrentEntityKey(originalRelatedEndReference, context);

                                if (originalRelatedEntityKey != null)
                                {
                                    originalRelatedEntityState = DetachRelationship(context, originalRelatedEndReference, originalKeyEntry, originalRelatedEntityKey);
                                }
                            }

                            // Detach may have actually deleted the relationship. In this case
                            // we need to track this change ourselves so that we can continue
                            // to cascade properly.
                            explicitRelationshipEntry = CreateRelationship(context, reference, fromEntry.EntityKey, originalKey, EntityState.Deleted);

                            CreateRelationship(context, reference, fromEntry.EntityKey, savedKey, savedState);
                            if (originalRelatedEntityKey != null)
                            {
                                CreateRelationship(context, originalRelatedEndReference, originalKeyEntry.EntityKey, originalRelatedEntityKey, originalRelatedEntityState);
                            }
                        }

                        if (explicitRelationshipEntry != null)
                        {
                            allRelationships.Remove(explicitRelationshipEntry);
                        }
                    }
                    else if (savedKey == null && originalRelatedEndValue != null && IsDependentEndOfReferentialConstraint(reference))
                    {
                        context.ObjectStateManager.ChangeRelationshipState(fromEntry.Entity, originalRelatedEndValue, reference.RelationshipName, reference.TargetRoleName, EntityState.Added);
                    }
                }
            }
        }

        /// <summary>
        /// Makes sure a relationship exists between the two keys for the given reference.
        /// </summary>
        private static ObjectStateEntry CreateRelationship(ObjectContext context, EntityReference entityReference, EntityKey fromKey, EntityKey toKey, EntityState state)
        {
            if (state != EntityState.Detached)
            {
                var associationSet = (AssociationSet)entityReference.RelationshipSet;
                var fromEnd = associationSet.AssociationSetEnds[entityReference.SourceRoleName].CorrespondingAssociationEndMember;
                var toEnd = associationSet.AssociationSetEnds[entityReference.TargetRoleName].CorrespondingAssociationEndMember;

                ObjectStateEntry newEntry;

                if (toKey.IsTemporary)
                {
                    ObjectStateEntry addEntry;
                    entityReference.EntityKey = null;
                    context.ObjectStateManager.TryGetObjectStateEntry(toKey, out addEntry);

                    ((IRelatedEnd)entityReference).Add(addEntry.Entity);
                    // After Attach is called on either end of the relationship, EFv1 may or may not actually create the relationship
                    // set properly. The safest thing to do is to not assume it has done the right thing and create it ourselves.
                    // If we do not abolish this entry soon, however, we will be in trouble for scenarios where the attached
                    // data graph had a relationship that was removed in the client; we don't want the SSDL side of the relationship to cause
                    // the relationship to persist since the client removed it. So to minimize the window of time that it is exposed,
                    // we grab the entry here immediately and begin the process of blowing it away.
                    TryGetObjectStateEntry(context, fromKey, toKey, associationSet, fromEnd, toEnd, out newEntry);
                }
                else
                {
                    entityReference.EntityKey = toKey;
                    // See above comment about why we need to blow this entry away as quickly as possible.
                    TryGetObjectStateEntry(context, fromKey, toKey, associationSet, fromEnd, toEnd, out newEntry);
                }

                switch (state)
                {
                    case EntityState.Unchanged:
                        // Accept this state to kill it.
                        newEntry.AcceptChanges();
                        break;
                    case EntityState.Deleted:
                        // Accept this state to kill it.
                        newEntry.AcceptChanges();
                        entityReference.EntityKey = null;
                        break;
                }

                return newEntry;
            }

            return null;
        }

        /// <summary>
        /// Makes sure the relationship is removed.
        /// </summary>
        private static EntityState DetachRelationship(ObjectContext context, EntityReference entityReference, ObjectStateEntry fromEntry, EntityKey toKey)
        {
            var originalState = EntityState.Detached;

            if (toKey != null)
            {
                var associationSet = (AssociationSet)entityReference.RelationshipSet;
                var fromEnd = associationSet.AssociationSetEnds[entityReference.SourceRoleName].CorrespondingAssociationEndMember;
                var toEnd = associationSet.AssociationSetEnds[entityReference.TargetRoleName].CorrespondingAssociationEndMember;

                ObjectStateEntry newEntry = null;

                // If the foreign key has changed, we need to get the object back
                // to the state it was before the foreign key changed. To do this,
                // we detach it and replace the original key value (see how we handle
                // primary keys in ApplyChanges as an example). If we detach the relationship,
                // it may remove the relationship completely. We need to return this
                // relationship to a state that we can track later, so we need to hang on
                // to the original state of the relationship.
                if (TryGetObjectStateEntry(context, fromEntry.EntityKey, toKey, associationSet, fromEnd, toEnd, out newEntry))
                {
                    originalState = newEntry.State;
                    entityReference.EntityKey = null;

                    // If we actually deleted this entry, we need to abolish it here. Since the
                    // parent will be removed, this relationship is just a bookmark
                    // for now.
                    if (newEntry.State == EntityState.Deleted)
                    {
                        newEntry.AcceptChanges();
                    }
                }
            }

            return originalState;
        }

        private static string CreateReferenceKeyLookup(string keyMemberName, EntityReference reference, NavigationProperty navigationProperty)
        {
            // If we have a navigation property, use this to make the lookup. It also needs
            // to work if we don't have the navigation property (for example if we are dealing
            // with a complex type.
            if (navigationProperty != null)
            {
                return string.Format(CultureInfo.InvariantCulture, "{0}.{1}", navigationProperty.Name, keyMemberName);
            }
            return string.Format(CultureInfo.InvariantCulture, "Navigate({0}.{1}).{2}", reference.RelationshipSet.ElementType.FullName, reference.TargetRoleName, keyMemberName);
        }

        private static EntityKey GetSavedReferenceKey(EntityIndex entityIndex, EntityReference reference, object entity, NavigationProperty navigationProperty, IDictionary<string, object> values)
        {
            var entitySet = ((AssociationSet) reference.RelationshipSet).AssociationSetEnds[reference.TargetRoleName].EntitySet;
            var keys = new List<EntityKeyMember>(1);
            var allNulls = true;
            var hasPartialKey = false;
            foreach (var keyMember in entitySet.ElementType.KeyMembers)
            {
                var lookup = CreateReferenceKeyLookup(keyMember.Name, reference, navigationProperty);
                object value;
                if (values.TryGetValue(lookup, out value))
                {
                    keys.Add(new EntityKeyMember(keyMember.Name, value));
                    allNulls = allNulls && value == null;
                }
                else
                {
                    hasPartialKey = true;
                }
            }

            // If there is a foreign key pointing to a null reference, the saved key will have all the key members
            // populated with null values. Return null since there is no real key.
            if (allNulls)
            {
                return null;
            }

            // If there is a foreign key pointing to anything but all keys for the entity,
            // this is an error. We have size 1 for each entityset so we know that allNulls
            // handles all partial null key cases. This case includes the case where we have
            // a save reference since we strip these keys out when we are done with them.
            if (hasPartialKey)
            {
                throw new InvalidOperationException(string.Format(CultureInfo.CurrentCulture, "The OriginalValues or ExtendedProperties collections on the type '{0}' contained only a partial key to satisfy the relationship '{1}' targeting the role '{2}'", entity.GetType().FullName, reference.RelationshipName, reference.TargetRoleName));
            }

            return entityIndex.ConvertEntityKey(new EntityKey(reference.GetEntitySetName(), keys));
        }

        private static void MoveSavedReferenceKey(EntityReference reference, object entity, NavigationProperty navigationProperty, IDictionary<string, object> sourceValues, IDictionary<string, object> targetValues)
        {
            var entitySet = ((AssociationSet)reference.RelationshipSet).AssociationSetEnds[reference.TargetRoleName].EntitySet;
            var hasPartialKey = false;
            foreach (var keyMember in entitySet.ElementType.KeyMembers)
            {
                var lookup = CreateReferenceKeyLookup(keyMember.Name, reference, navigationProperty);
                object value;
                if (sourceValues.TryGetValue(lookup, out value))
                {
                    if (targetValues.ContainsKey(lookup))
                    {
                        targetValues[lookup] = value;
                    }
                    else
                    {
                        targetValues.Add(lookup, value);
                    }
                    sourceValues.Remove(lookup);
                }
                else
                {
                    hasPartialKey = true;
                }
            }

            if (hasPartialKey)
            {
                throw new InvalidOperationException(string.Format(CultureInfo.CurrentCulture, " The OriginalValues or ExtendedProperties collections on the type '{0}' contained only a partial key to satisfy the relationship '{1}' targeting the role '{2}'", entity.GetType().FullName, reference.RelationshipName, reference.TargetRoleName));            
            }
        }

        private static IEnumerable<EntityReference> EnumerateSaveReferences(RelationshipManager manager)
        {
            return manager.GetAllRelatedEnds().OfType<EntityReference>().Where(er => er.RelationshipSet.ElementType.RelationshipEndMembers[er.SourceRoleName].RelationshipMultiplicity != RelationshipMultiplicity.One && !((AssociationSet) er.RelationshipSet).ElementType.IsForeignKey);
        }

        /// <summary>
        /// Use this method to store the keys referenced by the entity so that it can populate 
        /// them onto the entity when it is no longer being tracked.
        /// </summary>
        internal static void StoreReferenceKeyValues(this ObjectContext context, IObjectWithChangeTracker entity)
        {
            if (entity == null)
            {
                throw new ArgumentNullException("entity");
            }

            ObjectStateEntry stateEntry;
            if (!context.ObjectStateManager.TryGetObjectStateEntry(entity, out stateEntry)) return;

            var relManager = stateEntry.RelationshipManager;

            var entityType = GetCSpaceEntityType(context.MetadataWorkspace, entity.GetType());
            foreach (var reference in EnumerateSaveReferences(relManager))
            {
                var navigationProperty = entityType.NavigationProperties.FirstOrDefault(
                                       n => n.RelationshipType == reference.RelationshipSet.ElementType
                                            && n.FromEndMember.Name == reference.SourceRoleName
                                            && n.ToEndMember.Name == reference.TargetRoleName);
                var value = reference.GetValue();
                if (navigationProperty == null || value == null)
                {
                    if (reference.EntityKey != null)
                    {
                        foreach (var keyMember in reference.EntityKey.EntityKeyValues)
                        {
                            var mappedKeyMemberName = CreateReferenceKeyLookup(keyMember.Key, reference, navigationProperty);
                            entity.ChangeTracker.ExtendedProperties.Add(mappedKeyMemberName, keyMember.Value);
                        }
                    }
                }
            }
        }
        
        private static void HandleEntity(ObjectContext context, EntityIndex entityIndex, RelationshipSet allRelationships, IObjectWithChangeTracker entity)
        {
            ChangeEntityStateBasedOnObjectState(context, entity);
            HandleRelationshipKeys(context, entityIndex, allRelationships, entity);
            UpdateOriginalValues(context, entity);
        }

        private static void HandleDeletedEntity(ObjectContext context, EntityIndex entityIndex, RelationshipSet allRelationships, IObjectWithChangeTracker entity)
        {
            HandleRelationshipKeys(context, entityIndex, allRelationships, entity);
            ChangeEntityStateBasedOnObjectState(context, entity);
            UpdateOriginalValues(context, entity);
        }

        private static void UpdateOriginalValues(ObjectContext context, IObjectWithChangeTracker entity)
        {
            // no changes needed only when it's unchanged or added and there are no original values
            if (entity.ChangeTracker.State == ObjectState.Unchanged || entity.ChangeTracker.State == ObjectState.Added || entity.ChangeTracker.OriginalValues == null)
            {
                return;
            }

            var objectStateEntry = context.ObjectStateManager.GetObjectStateEntry(entity);

            // EF requires that OriginalValues are set, so set them here
            var record = objectStateEntry.GetUpdatableOriginalValues();
            foreach (var edmProperty in GetCSpaceEntityType(context.MetadataWorkspace, entity.GetType()).Properties)
            {
                object originalValue;
                if (edmProperty.TypeUsage.EdmType is PrimitiveType
                    && entity.ChangeTracker.OriginalValues.TryGetValue(edmProperty.Name, out originalValue))
                {
                    record.SetValue(edmProperty, originalValue);
                }
                else if (edmProperty.TypeUsage.EdmType is ComplexType)
                {
                    var nestedRecord = record.GetOriginalValueRecord(edmProperty.Name);
                    UpdateOriginalValues((ComplexType) edmProperty.TypeUsage.EdmType, entity.GetType().FullName, edmProperty.Name, entity.ChangeTracker.OriginalValues, nestedRecord);
                }
            }
        }

        /// <summary>
        /// Changes all primitive values by recursing the ComplexType
        /// </summary>
        private static void UpdateOriginalValues(ComplexType complexType, string entityTypeName, string propertyPathToType, IDictionary<string, object> originalValueSource, OriginalValueRecord complexOriginalValueRecord)
        {
            foreach (var edmProperty in complexType.Properties)
            {
                object originalValue;
                var propertyPath = string.Format(CultureInfo.InvariantCulture, "{0}.{1}", propertyPathToType, edmProperty.Name);
                if (edmProperty.TypeUsage.EdmType is PrimitiveType
                    && originalValueSource.TryGetValue(propertyPath, out originalValue))
                {
                    if (complexOriginalValueRecord != null)
                    {
                        complexOriginalValueRecord.SetValue(edmProperty, originalValue);
                    }
                    else if (originalValue != null)
                    {
                        throw new InvalidOperationException(string.Format(CultureInfo.CurrentCulture, "Can not set the original value on the object stored in the property '{0}' on the type '{1}' because the property is null.", propertyPathToType, entityTypeName));
                    }
                }
                else if (edmProperty.TypeUsage.EdmType is ComplexType)
                {
                    OriginalValueRecord nestedRecord = null;
                    if (complexOriginalValueRecord != null)
                    {
                        nestedRecord = complexOriginalValueRecord.GetOriginalValueRecord(edmProperty.Name);
                    }

                    UpdateOriginalValues((ComplexType) edmProperty.TypeUsage.EdmType, entityTypeName, propertyPath, originalValueSource, nestedRecord);
                }
            }
        }

        private static OriginalValueRecord GetOriginalValueRecord(this OriginalValueRecord record, string name)
        {
            var ordinal = record.GetOrdinal(name);

            return record.IsDBNull(ordinal) ? null : record.GetDataRecord(ordinal) as OriginalValueRecord;
        }

        private static void SetValue(this OriginalValueRecord record, EdmProperty edmProperty, object value)
        {
            if (value == null)
            {
                // if value is null and the property is a ValueType (bool, int, double, etc…) then EF will throw an exception
                // the following code is similar to our reflection helper but this is unavailable here
                var type = ((PrimitiveType) edmProperty.TypeUsage.EdmType).ClrEquivalentType;
                if (type.IsValueType && (!type.IsGenericType || typeof(Nullable<>) != type.GetGenericTypeDefinition()))
                {
                    return;
                }
            }

            var ordinal = record.GetOrdinal(edmProperty.Name);
            record.SetValue(ordinal, value);
        }

        private static void ChangeEntityStateBasedOnObjectState(ObjectContext context, IObjectWithChangeTracker entity)
        {
            switch (entity.ChangeTracker.State)
            {
                case ObjectState.Unchanged:
                    context.ObjectStateManager.ChangeObjectState(entity, EntityState.Unchanged);
                    break;
                case ObjectState.Modified:
                    context.ObjectStateManager.ChangeObjectState(entity, EntityState.Modified);
                    break;
                case ObjectState.Deleted:
                    context.ObjectStateManager.ChangeObjectState(entity, EntityState.Deleted);
                    break;
            }
        }

        private static EntityType GetCSpaceEntityType(this MetadataWorkspace workspace, Type type)
        {
            EntityType ospaceType = null;
            StructuralType cspaceElementType = null;
            EntityType cspaceEntityType = null;

            if (workspace.TryGetItem(type.FullName, DataSpace.OSpace, out ospaceType) && workspace.TryGetEdmSpaceType(ospaceType, out cspaceElementType))
            {
                cspaceEntityType = cspaceElementType as EntityType;
            }

            if (cspaceEntityType == null)
            {
                throw new ArgumentException(string.Format(CultureInfo.CurrentCulture, "Unable to find a CSpace type for type {0}", type.FullName));
            }
            return cspaceEntityType;
        }
        
        private static object GetValue(this EntityReference entityReference)
        {
            // The reference may not be loaded yet, so we cannot relyu
            // on the EntityReference.Value property.
            foreach (var value in entityReference)
            {
                return value;
            }
            return null;
        }

        private static EntityKey GetCurrentEntityKey(this EntityReference entityReference, ObjectContext context)
        {
            EntityKey key = null;
            var value = entityReference.GetValue();
            if (value != null)
            {
                key = context.ObjectStateManager.GetObjectStateEntry(value).EntityKey;
            }
            else
            {
                key = entityReference.EntityKey;
            }
            return key;
        }

        private static RelatedEnd GetRelatedEnd(this ObjectStateEntry entry, string navigationPropertyIdentity)
        {
            var navProp = GetCSpaceEntityType(entry.ObjectStateManager.MetadataWorkspace, entry.Entity.GetType()).GetNavigationProperty(navigationPropertyIdentity);                        
            return entry.RelationshipManager.GetRelatedEnd(navProp.RelationshipType.FullName, navProp.ToEndMember.Name) as RelatedEnd;
        }

        private static NavigationProperty GetNavigationProperty(this EntityType entityType, string navigationPropertyIdentity)
        {
            NavigationProperty navProperty;
            if (!entityType.NavigationProperties.TryGetValue(navigationPropertyIdentity, false, out navProperty))
            {
                    throw new InvalidOperationException(string.Format(CultureInfo.CurrentCulture, "Could not find navigation property '{0}' in EntityType '{1}'.", navigationPropertyIdentity, entityType.FullName));
            }
            return navProperty;
        }

        private static string GetEntitySetName(this RelatedEnd relatedEnd)
        {
            var entitySet = ((AssociationSet)relatedEnd.RelationshipSet).AssociationSetEnds[relatedEnd.TargetRoleName].EntitySet;
            return entitySet.EntityContainer.Name + "." + entitySet.Name;
        }

        private static bool IsDependentEndOfReferentialConstraint(this RelatedEnd relatedEnd)
        {
            if (relatedEnd.RelationshipSet != null)
            {
                foreach (var referentialConstraint in ((AssociationType)relatedEnd.RelationshipSet.ElementType).ReferentialConstraints)
                {
                    if (referentialConstraint.ToRole.Name == relatedEnd.SourceRoleName)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        private static bool TryGetObjectStateEntry(this ObjectContext context, EntityKey from, EntityKey to, AssociationSet associationSet, AssociationEndMember fromEnd, AssociationEndMember toEnd, out ObjectStateEntry entry)
        {
            entry = null;
            foreach (var relationshipEntry in context.ObjectStateManager.GetObjectStateEntries(EntityState.Unchanged | EntityState.Added)
                                                                             .Where(e => e.IsRelationship && e.EntitySet == associationSet))
            {
                var currentValues = relationshipEntry.CurrentValues;
                var fromOrdinal = currentValues.GetOrdinal(fromEnd.Name);
                var toOrdinal = currentValues.GetOrdinal(toEnd.Name);

                if ((EntityKey)currentValues.GetValue(fromOrdinal) == from && (EntityKey)currentValues.GetValue(toOrdinal) == to)
                {
                    entry = relationshipEntry;
                    return true;
                }
            }
            return false;
        }

        private sealed class AddHelper
        {
            private readonly ObjectContext _context;
            private readonly EntityIndex _entityIndex;
            private readonly Queue<Tuple<string, IObjectWithChangeTracker>> _entitiesToAdd;
            private readonly Queue<Tuple<ObjectStateEntry, string, IEnumerable<object>>> _entitiesDuringAdd;

            public static EntityIndex AddAllEntities(ObjectContext context, string entitySetName, IObjectWithChangeTracker entity)
            {
                var addHelper = new AddHelper(context);
                try
                {
                    addHelper.QueueAdd(entitySetName, entity);
                    while (addHelper.HasMore)
                    {
                        var entityToAdd = addHelper.NextAdd();
                        ObjectStateEntry entryToAdd = null;
                        if (!context.ObjectStateManager.TryGetObjectStateEntry(entityToAdd.Item2, out entryToAdd))
                        {
                            context.AddObject(entityToAdd.Item1, entityToAdd.Item2);
                        }
                    }
                }
                finally
                {
                    addHelper.Detach();
                }
                return addHelper.EntityIndex;
            }

            private AddHelper(ObjectContext context)
            {
                _context = context;
                _context.ObjectStateManager.ObjectStateManagerChanged += HandleStateManagerChange;
                _entityIndex = new EntityIndex(context);
                _entitiesToAdd = new Queue<Tuple<string, IObjectWithChangeTracker>>();
                _entitiesDuringAdd = new Queue<Tuple<ObjectStateEntry, string, IEnumerable<object>>>();
            }

            private void Detach()
            {
                _context.ObjectStateManager.ObjectStateManagerChanged -= HandleStateManagerChange;
            }

            private void HandleStateManagerChange(object sender, CollectionChangeEventArgs args)
            {
                // Any entities added by EF as a result of calling AddObject or by us as a result
                // of followign an association with AddObject, are assumed to be a part of the 
                // graph and are added to the collection.
                if (args.Action == CollectionChangeAction.Add)
                {
                    var entity = args.Element as IObjectWithChangeTracker;
                    var entry = _context.ObjectStateManager.GetObjectStateEntry(entity);
                    var changeTracker = entity.ChangeTracker;
                    changeTracker.ChangeTrackingEnabled = false;
                    _entityIndex.Add(entry, changeTracker);

                    // find all the navproperties to keep track of all related entitities that
                    // are in the graph
                    var entityNavPropertyNames = GetCSpaceEntityType(_context.MetadataWorkspace, entity.GetType()).NavigationProperties.Select(n => n.Name);

                    // Enqueue all related items for addition if we know about a proper relationship through
                    // a navigation property (C space only)
                    // Since this might be an apparent relationship, we do not add it to the set of entities we
                    // validate next

                    // if we have a navigation property and a related type, then we want to add the object
                    // and keep track of the entity for future addition consideration
                    foreach (var propertyValue in changeTracker.OriginalValues.Where(kvp => entityNavPropertyNames.Contains(kvp.Key)))
                    {
                        if (propertyValue.Value != null)
                        {
                            _entitiesDuringAdd.Enqueue(new Tuple<ObjectStateEntry, string, IEnumerable<object>>(entry, propertyValue.Key, new[] { propertyValue.Value }));
                        }
                    }

                    foreach (var removedEntity in changeTracker.ObjectsRemovedFromCollectionProperties) 
                    {
                        _entitiesDuringAdd.Enqueue(new Tuple<ObjectStateEntry, string, IEnumerable<object>>(entry, removedEntity.Key, removedEntity.Value));
                    }
                }
            }

            private EntityIndex EntityIndex
            {
                get { return _entityIndex; }
            }

            private bool HasMore
            {
                get
                {
                    ProcessNewAdds();
                    return _entitiesToAdd.Count > 0;
                }
            }

            private void QueueAdd(string entitySetName, IObjectWithChangeTracker entity)
            {
                if (!_entityIndex.Contains(entity))
                {
                    _entitiesToAdd.Enqueue(new Tuple<string, IObjectWithChangeTracker>(entitySetName, entity));
                }
            }

            private Tuple<string, IObjectWithChangeTracker> NextAdd()
            {
                ProcessNewAdds();
                return _entitiesToAdd.Dequeue();
            }

            private void ProcessNewAdds()
            {
                for (; _entitiesDuringAdd.Count > 0; )
                {
                    var relationship = _entitiesDuringAdd.Dequeue();
                    var entitySetName = relationship.Item1.GetRelatedEnd(relationship.Item2).GetEntitySetName();
                    foreach (var entity in relationship.Item3)
                    {
                        QueueAdd(entitySetName, entity as IObjectWithChangeTracker);
                    }
                }
            }
        }

        private sealed class EntityIndex
        {
            private readonly ObjectContext _context;
            private readonly HashSet<IObjectWithChangeTracker> _allEntities;
            private readonly Dictionary<EntityKey, EntityKey> _temporaryKeyMap;

            #region Constructors

            public EntityIndex(ObjectContext context)
            {
                _context = context;
                _allEntities = new HashSet<IObjectWithChangeTracker>();
                _temporaryKeyMap = new Dictionary<EntityKey, EntityKey>();
            }

            #endregion

            public void Add(ObjectStateEntry entry, ObjectChangeTracker changeTracker)
            {
                var key = entry.EntityKey;

                if (!_allEntities.Contains(entry.Entity))
                {
                    _allEntities.Add(entry.Entity as IObjectWithChangeTracker);
                }

                EntityKey realKey;
                if (changeTracker.State == ObjectState.Added)
                {
                    realKey = key;
                }
                else
                {
                    realKey = _context.CreateEntityKey(key.EntityContainerName + "." + key.EntitySetName, entry.Entity);
                }

                if (!_temporaryKeyMap.ContainsKey(realKey))
                {
                    _temporaryKeyMap.Add(realKey, key);
                }
            }

            public bool Contains(object entity)
            {
                return _allEntities.Contains(entity);
            }

            public IEnumerable<IObjectWithChangeTracker> AllEntities
            {
                get
                {
                    return _allEntities;
                }
            }

            public EntityKey ConvertEntityKey(EntityKey targetKey)
            {
                ObjectStateEntry targetEntryCheck;
                EntityKey temporaryKey;
                if (!_context.ObjectStateManager.TryGetObjectStateEntry(targetKey, out targetEntryCheck) && _temporaryKeyMap.TryGetValue(targetKey, out temporaryKey))
                {
                    targetKey = temporaryKey;
                }
                return targetKey;
            }
        }

        private sealed class RelationshipSet : IEnumerable<RelationshipWrapper>
        {
            private readonly HashSet<RelationshipWrapper> _relationships;
            private readonly ObjectContext _context;

            #region Constructors

            public RelationshipSet(ObjectContext context, IEnumerable<object> allEntities)
            {
                _context = context;
                _relationships = new HashSet<RelationshipWrapper>();
                foreach (var entity in allEntities)
                {
                    var objectStateEntry = context.ObjectStateManager.GetObjectStateEntry(entity);
                    foreach (var relatedEnd in objectStateEntry.RelationshipManager.GetAllRelatedEnds())
                    {
                        if (!((AssociationType)relatedEnd.RelationshipSet.ElementType).IsForeignKey)
                        {
                            foreach (var targetEntity in relatedEnd)
                            {
                                Add(relatedEnd, entity, targetEntity, EntityState.Unchanged);
                            }
                        }
                    }
                }
            }

            #endregion

            public void Add(IRelatedEnd relatedEnd, object sourceEntity, object targetEntity, EntityState state)
            {
                var wrapper = new RelationshipWrapper((AssociationSet)relatedEnd.RelationshipSet, relatedEnd.SourceRoleName, sourceEntity, relatedEnd.TargetRoleName, targetEntity, state);
                if (!_relationships.Contains(wrapper))
                {
                    _relationships.Add(wrapper);
                }
            }

            public void Remove(ObjectStateEntry relationshipEntry)
            {
                var associationSet = (AssociationSet)relationshipEntry.EntitySet;
                var values = relationshipEntry.State == EntityState.Deleted ? relationshipEntry.OriginalValues : relationshipEntry.CurrentValues;

                var fromValueOrdinal = values.GetOrdinal(associationSet.ElementType.AssociationEndMembers[0].Name);
                var fromEntry = _context.ObjectStateManager.GetObjectStateEntry((EntityKey)values.GetValue(fromValueOrdinal));
                var from = fromEntry.Entity;

                var toValueOrdinal = values.GetOrdinal(associationSet.ElementType.AssociationEndMembers[1].Name);
                var toEntry = _context.ObjectStateManager.GetObjectStateEntry((EntityKey)values.GetValue(toValueOrdinal));
                var to = toEntry.Entity;

                if (from != null && to != null)
                {
                    var relationship = new RelationshipWrapper(associationSet, associationSet.ElementType.AssociationEndMembers[0].Name, from, associationSet.ElementType.AssociationEndMembers[1].Name, to, EntityState.Unchanged);
                    _relationships.Remove(relationship);
                }
            }

            public IEnumerator<RelationshipWrapper> GetEnumerator()
            {
                return _relationships.GetEnumerator();
            }

            System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
            {
                return _relationships.GetEnumerator();
            }
        }

        private sealed class RelationshipWrapper : IEquatable<RelationshipWrapper>
        {
            internal readonly AssociationSet AssociationSet;
            internal readonly object End0;
            internal readonly object End1;
            internal readonly EntityState State;

            #region Constructors

            internal RelationshipWrapper(AssociationSet extent, string role0, object end0, string role1, object end1, EntityState state)
            {
                AssociationSet = extent;
                State = state;
                if (extent.ElementType.AssociationEndMembers[0].Name == role0)
                {
                    End0 = end0;
                    End1 = end1;
                }
                else
                {
                    End0 = end1;
                    End1 = end0;
                }
            }

            #endregion

            internal ReadOnlyMetadataCollection<AssociationEndMember> AssociationEndMembers
            {
                get
                {
                    return AssociationSet.ElementType.AssociationEndMembers;
                }
            }

            public override int GetHashCode()
            {
                return unchecked(AssociationSet.Name.GetHashCode() ^ End0.GetHashCode() + End1.GetHashCode());
            }

            public override bool Equals(object obj)
            {
                return Equals(obj as RelationshipWrapper);
            }

            public bool Equals(RelationshipWrapper wrapper)
            {
                return ReferenceEquals(this, wrapper) ||
                       (wrapper != null
                        && ReferenceEquals(AssociationSet, wrapper.AssociationSet)
                        && End0 == wrapper.End0 && End1 == wrapper.End1);
            }
        }
    }
}
