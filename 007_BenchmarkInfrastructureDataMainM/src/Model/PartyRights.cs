/*
 * Holds one row of party rights data as an Entity Framework complex type, pairing a right (ID,
 * name, category, type, description, permission) with the role it belongs to (ID, name,
 * description, active flag). Each property setter runs the same steps in the same order: a partial
 * Changing hook, ReportPropertyChanging, a store through StructuralObject.SetValidValue,
 * ReportPropertyChanged, then a partial Changed hook. The ComplexObject base receives these
 * reports, so an edit here can be seen by change tracking instead of only updating a field. Only
 * RightID and RightPermission are non-nullable, and only those two are set by the factory method.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;
using Benchmark.Infrastructure.Data.MainModule.Model;

	namespace Benchmark.Infrastructure.Data.MainModule.Model
	{
		
		[System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
		[Serializable()]
		[EdmComplexTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="PartyRights")]
		public partial class PartyRights : ComplexObject
		{
			/// <summary>
			/// Sets only the two non-nullable properties; the six string and nullable properties
			/// stay null. Both values go through the public setters, so the change hooks and
			/// reports run even on this new, unattached instance.
			/// </summary>
			public static PartyRights CreatePartyRights(global::System.Int32 rightID, global::System.Int16 rightPermission)
			{
				return new PartyRights() { RightID = rightID, RightPermission = rightPermission };
			}
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
			[DataMemberAttribute()]
			public global::System.Int32 RightID
			{
				get
				{
					return _RightID;
				}
				set
				{
					// The Changing hook runs before anything is stored, so an implementation can
					// still read the old _RightID and compare it with value.
					// ReportPropertyChanging also comes before the assignment so the old value can
					// be captured first; moving the store above it would lose that value.
					OnRightIDChanging(value);
					ReportPropertyChanging("RightID");
					// For a value type such as Int32 this overload has no null case to check and
					// returns the value as given.
					_RightID = StructuralObject.SetValidValue(value);
					// The name passed here must match the one given to ReportPropertyChanging
					// above and the property's own name, or the change cannot be paired with the
					// right property.
					ReportPropertyChanged("RightID");
					OnRightIDChanged();
				}
			}
			private global::System.Int32 _RightID;
			/// <summary>
			/// If no other part of this partial class implements these hooks, the calls in the
			/// setter do nothing.
			/// </summary>
			partial void OnRightIDChanging(global::System.Int32 value);
			partial void OnRightIDChanged();
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public global::System.String RightName
		    {
		        get
		        {
		            return _RightName;
		        }
		        set
		        {
		            OnRightNameChanging(value);
		            ReportPropertyChanging("RightName");
		            // The second argument marks the property as nullable, so null is stored as is;
		            // with false, the same call would throw a ConstraintException on null. This
		            // matches IsNullable=true on the attribute above.
		            _RightName = StructuralObject.SetValidValue(value, true);
		            ReportPropertyChanged("RightName");
		            OnRightNameChanged();
		        }
		    }
		    private global::System.String _RightName;
		    partial void OnRightNameChanging(global::System.String value);
		    partial void OnRightNameChanged();
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public global::System.String RightCategory
		    {
		        get
		        {
		            return _RightCategory;
		        }
		        set
		        {
		            OnRightCategoryChanging(value);
		            ReportPropertyChanging("RightCategory");
		            _RightCategory = StructuralObject.SetValidValue(value, true);
		            ReportPropertyChanged("RightCategory");
		            OnRightCategoryChanged();
		        }
		    }
		    private global::System.String _RightCategory;
		    partial void OnRightCategoryChanging(global::System.String value);
		    partial void OnRightCategoryChanged();
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public global::System.String RightType
		    {
		        get
		        {
		            return _RightType;
		        }
		        set
		        {
		            OnRightTypeChanging(value);
		            ReportPropertyChanging("RightType");
		            _RightType = StructuralObject.SetValidValue(value, true);
		            ReportPropertyChanged("RightType");
		            OnRightTypeChanged();
		        }
		    }
		    private global::System.String _RightType;
		    partial void OnRightTypeChanging(global::System.String value);
		    partial void OnRightTypeChanged();
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public global::System.String RightDescription
		    {
		        get
		        {
		            return _RightDescription;
		        }
		        set
		        {
		            OnRightDescriptionChanging(value);
		            ReportPropertyChanging("RightDescription");
		            _RightDescription = StructuralObject.SetValidValue(value, true);
		            ReportPropertyChanged("RightDescription");
		            OnRightDescriptionChanged();
		        }
		    }
		    private global::System.String _RightDescription;
		    partial void OnRightDescriptionChanging(global::System.String value);
		    partial void OnRightDescriptionChanged();
		    /// <summary>
		    /// IsNullable=false here agrees with the setter below, which uses the SetValidValue
		    /// overload that takes no nullable flag.
		    /// </summary>
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
		    [DataMemberAttribute()]
		    public global::System.Int16 RightPermission
		    {
		        get
		        {
		            return _RightPermission;
		        }
		        set
		        {
		            OnRightPermissionChanging(value);
		            ReportPropertyChanging("RightPermission");
		            // The Int16 type limits the stored permission to -32768 through 32767; a
		            // caller holding an int must cast it, and the cast can wrap if the value is
		            // out of range.
		            _RightPermission = StructuralObject.SetValidValue(value);
		            ReportPropertyChanged("RightPermission");
		            OnRightPermissionChanged();
		        }
		    }
		    private global::System.Int16 _RightPermission;
		    partial void OnRightPermissionChanging(global::System.Int16 value);
		    partial void OnRightPermissionChanged();
		    /// <summary>
		    /// Nullable because a right need not be tied to a role. When RoleID is null, the other
		    /// Role properties can still carry values, since nothing here keeps them consistent
		    /// with it.
		    /// </summary>
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public Nullable<global::System.Int32> RoleID
		    {
		        get
		        {
		            return _RoleID;
		        }
		        set
		        {
		            OnRoleIDChanging(value);
		            ReportPropertyChanging("RoleID");
		            // A null RoleID passes through unchanged, as the nullable overload accepts it.
		            _RoleID = StructuralObject.SetValidValue(value);
		            ReportPropertyChanged("RoleID");
		            OnRoleIDChanged();
		        }
		    }
		    private Nullable<global::System.Int32> _RoleID;
		    partial void OnRoleIDChanging(Nullable<global::System.Int32> value);
		    partial void OnRoleIDChanged();
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public global::System.String RoleDescription
		    {
		        get
		        {
		            return _RoleDescription;
		        }
		        set
		        {
		            OnRoleDescriptionChanging(value);
		            ReportPropertyChanging("RoleDescription");
		            _RoleDescription = StructuralObject.SetValidValue(value, true);
		            ReportPropertyChanged("RoleDescription");
		            OnRoleDescriptionChanged();
		        }
		    }
		    private global::System.String _RoleDescription;
		    partial void OnRoleDescriptionChanging(global::System.String value);
		    partial void OnRoleDescriptionChanged();
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public global::System.String RoleName
		    {
		        get
		        {
		            return _RoleName;
		        }
		        set
		        {
		            OnRoleNameChanging(value);
		            ReportPropertyChanging("RoleName");
		            _RoleName = StructuralObject.SetValidValue(value, true);
		            ReportPropertyChanged("RoleName");
		            OnRoleNameChanged();
		        }
		    }
		    private global::System.String _RoleName;
		    partial void OnRoleNameChanging(global::System.String value);
		    partial void OnRoleNameChanged();
		    /// <summary>
		    /// The three states are separate values: true, false, and null, where null means no
		    /// value was set or loaded, which is not the same as false.
		    /// </summary>
		    [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		    [DataMemberAttribute()]
		    public Nullable<global::System.Boolean> RoleActive
		    {
		        get
		        {
		            return _RoleActive;
		        }
		        set
		        {
		            OnRoleActiveChanging(value);
		            ReportPropertyChanging("RoleActive");
		            _RoleActive = StructuralObject.SetValidValue(value);
		            ReportPropertyChanged("RoleActive");
		            OnRoleActiveChanged();
		        }
		    }
		    private Nullable<global::System.Boolean> _RoleActive;
		    partial void OnRoleActiveChanging(Nullable<global::System.Boolean> value);
		    /// <summary>
		    /// Like every other Changed hook, this runs only after ReportPropertyChanged, so an
		    /// implementation sees the new _RoleActive value.
		    /// </summary>
		    partial void OnRoleActiveChanged();
		}
			
	}
