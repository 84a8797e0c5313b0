#pragma warning disable 1591

using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
	/// <summary>
	/// There are no comments for cService in the schema.
	/// </summary>
	[global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cService")]
	[global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
	[global::System.Serializable()]
	public partial class cService : global::System.Data.Objects.DataClasses.EntityObject
	{
		#region Factory Method
		
		/// <summary>
		/// Create a new cService object.
		/// </summary>
		/// <param name="serviceID">Initial value of the ServiceID property.</param>
		public static cService CreatecService(global::System.Int32 serviceID)
		{
			cService cService = new cService();
			cService.ServiceID = serviceID;
			return cService;
		}

		#endregion

		#region Primitive Properties
		
		/// <summary>
		/// There are no comments for Property ServiceID in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.Int32 ServiceID
		{
			get
			{
				return _ServiceID;
			}
			set
			{
				if (_ServiceID != value)
				{
					OnServiceIDChanging(value);
					ReportPropertyChanging("ServiceID");
					_ServiceID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
					ReportPropertyChanged("ServiceID");
					OnServiceIDChanged();
				}
			}
		}
		private global::System.Int32 _ServiceID;
		partial void OnServiceIDChanging(global::System.Int32 value);
		partial void OnServiceIDChanged();
		
		/// <summary>
		/// There are no comments for Property ServiceName in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ServiceName
		{
			get
			{
				return _ServiceName;
			}
			set
			{
				OnServiceNameChanging(value);
				ReportPropertyChanging("ServiceName");
				_ServiceName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ServiceName");
				OnServiceNameChanged();
			}
		}
		private global::System.String _ServiceName;
		partial void OnServiceNameChanging(global::System.String value);
		partial void OnServiceNameChanged();
		
		/// <summary>
		/// There are no comments for Property ServiceDescription in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ServiceDescription
		{
			get
			{
				return _ServiceDescription;
			}
			set
			{
				OnServiceDescriptionChanging(value);
				ReportPropertyChanging("ServiceDescription");
				_ServiceDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ServiceDescription");
				OnServiceDescriptionChanged();
			}
		}
		private global::System.String _ServiceDescription;
		partial void OnServiceDescriptionChanging(global::System.String value);
		partial void OnServiceDescriptionChanged();
		
		/// <summary>
		/// There are no comments for Property Active in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.Boolean> Active
		{
			get
			{
				return _Active;
			}
			set
			{
				OnActiveChanging(value);
				ReportPropertyChanging("Active");
				_Active = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("Active");
				OnActiveChanged();
			}
		}
		private Nullable<global::System.Boolean> _Active;
		partial void OnActiveChanging(Nullable<global::System.Boolean> value);
		partial void OnActiveChanged();
		
		/// <summary>
		/// There are no comments for Property CreateByUserID in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.Int32> CreateByUserID
		{
			get
			{
				return _CreateByUserID;
			}
			set
			{
				OnCreateByUserIDChanging(value);
				ReportPropertyChanging("CreateByUserID");
				_CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("CreateByUserID");
				OnCreateByUserIDChanged();
			}
		}
		private Nullable<global::System.Int32> _CreateByUserID;
		partial void OnCreateByUserIDChanging(Nullable<global::System.Int32> value);
		partial void OnCreateByUserIDChanged();
		
		/// <summary>
		/// There are no comments for Property CreateDate in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.DateTime> CreateDate
		{
			get
			{
				return _CreateDate;
			}
			set
			{
				OnCreateDateChanging(value);
				ReportPropertyChanging("CreateDate");
				_CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("CreateDate");
				OnCreateDateChanged();
			}
		}
		private Nullable<global::System.DateTime> _CreateDate;
		partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
		partial void OnCreateDateChanged();
		
		/// <summary>
		/// There are no comments for Property ModifyByUserID in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.Int32> ModifyByUserID
		{
			get
			{
				return _ModifyByUserID;
			}
			set
			{
				OnModifyByUserIDChanging(value);
				ReportPropertyChanging("ModifyByUserID");
				_ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("ModifyByUserID");
				OnModifyByUserIDChanged();
			}
		}
		private Nullable<global::System.Int32> _ModifyByUserID;
		partial void OnModifyByUserIDChanging(Nullable<global::System.Int32> value);
		partial void OnModifyByUserIDChanged();
		
		/// <summary>
		/// There are no comments for Property ModifyDate in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.DateTime> ModifyDate
		{
			get
			{
				return _ModifyDate;
			}
			set
			{
				OnModifyDateChanging(value);
				ReportPropertyChanging("ModifyDate");
				_ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("ModifyDate");
				OnModifyDateChanged();
			}
		}
		private Nullable<global::System.DateTime> _ModifyDate;
		partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
		partial void OnModifyDateChanged();

		#endregion
	
		#region Navigation Properties
		
		/// <summary>
		/// No Metadata Documentation available.
		/// </summary>
		[global::System.Xml.Serialization.XmlIgnoreAttribute()]
		[global::System.Xml.Serialization.SoapIgnoreAttribute()]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		[global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblServiceSetting_tblService", "tblServiceSetting")]
		public global::System.Data.Objects.DataClasses.EntityCollection<cServiceSetting> ServiceSettings
		{
			get
			{
				return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cServiceSetting>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblServiceSetting_tblService", "tblServiceSetting");
			}
			set
			{
				if ((value != null))
				{
					((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cServiceSetting>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblServiceSetting_tblService", "tblServiceSetting", value);
				}
			}
		}

		#endregion

	}
	
	/// <summary>
	/// There are no comments for cServiceLog in the schema.
	/// </summary>
	[global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cServiceLog")]
	[global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
	[global::System.Serializable()]
	public partial class cServiceLog : global::System.Data.Objects.DataClasses.EntityObject
	{
		#region Factory Method
		
		/// <summary>
		/// Create a new cServiceLog object.
		/// </summary>
		/// <param name="serviceLogID">Initial value of the ServiceLogID property.</param>
		public static cServiceLog CreatecServiceLog(global::System.Int32 serviceLogID)
		{
			cServiceLog cServiceLog = new cServiceLog();
			cServiceLog.ServiceLogID = serviceLogID;
			return cServiceLog;
		}

		#endregion

		#region Primitive Properties
		
		/// <summary>
		/// There are no comments for Property ServiceLogID in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.Int32 ServiceLogID
		{
			get
			{
				return _ServiceLogID;
			}
			set
			{
				if (_ServiceLogID != value)
				{
					OnServiceLogIDChanging(value);
					ReportPropertyChanging("ServiceLogID");
					_ServiceLogID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
					ReportPropertyChanged("ServiceLogID");
					OnServiceLogIDChanged();
				}
			}
		}
		private global::System.Int32 _ServiceLogID;
		partial void OnServiceLogIDChanging(global::System.Int32 value);
		partial void OnServiceLogIDChanged();
		
		/// <summary>
		/// There are no comments for Property ServiceName in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ServiceName
		{
			get
			{
				return _ServiceName;
			}
			set
			{
				OnServiceNameChanging(value);
				ReportPropertyChanging("ServiceName");
				_ServiceName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ServiceName");
				OnServiceNameChanged();
			}
		}
		private global::System.String _ServiceName;
		partial void OnServiceNameChanging(global::System.String value);
		partial void OnServiceNameChanged();
		
		/// <summary>
		/// There are no comments for Property ServiceAction in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ServiceAction
		{
			get
			{
				return _ServiceAction;
			}
			set
			{
				OnServiceActionChanging(value);
				ReportPropertyChanging("ServiceAction");
				_ServiceAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ServiceAction");
				OnServiceActionChanged();
			}
		}
		private global::System.String _ServiceAction;
		partial void OnServiceActionChanging(global::System.String value);
		partial void OnServiceActionChanged();
		
		/// <summary>
		/// There are no comments for Property ActionParameters in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ActionParameters
		{
			get
			{
				return _ActionParameters;
			}
			set
			{
				OnActionParametersChanging(value);
				ReportPropertyChanging("ActionParameters");
				_ActionParameters = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ActionParameters");
				OnActionParametersChanged();
			}
		}
		private global::System.String _ActionParameters;
		partial void OnActionParametersChanging(global::System.String value);
		partial void OnActionParametersChanged();
		
		/// <summary>
		/// There are no comments for Property ActionResult in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ActionResult
		{
			get
			{
				return _ActionResult;
			}
			set
			{
				OnActionResultChanging(value);
				ReportPropertyChanging("ActionResult");
				_ActionResult = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ActionResult");
				OnActionResultChanged();
			}
		}
		private global::System.String _ActionResult;
		partial void OnActionResultChanging(global::System.String value);
		partial void OnActionResultChanged();
		
		/// <summary>
		/// There are no comments for Property Info in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String Info
		{
			get
			{
				return _Info;
			}
			set
			{
				OnInfoChanging(value);
				ReportPropertyChanging("Info");
				_Info = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("Info");
				OnInfoChanged();
			}
		}
		private global::System.String _Info;
		partial void OnInfoChanging(global::System.String value);
		partial void OnInfoChanged();
		
		/// <summary>
		/// There are no comments for Property ErrorInfo in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ErrorInfo
		{
			get
			{
				return _ErrorInfo;
			}
			set
			{
				OnErrorInfoChanging(value);
				ReportPropertyChanging("ErrorInfo");
				_ErrorInfo = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ErrorInfo");
				OnErrorInfoChanged();
			}
		}
		private global::System.String _ErrorInfo;
		partial void OnErrorInfoChanging(global::System.String value);
		partial void OnErrorInfoChanged();
		
		/// <summary>
		/// There are no comments for Property ServiceVersion in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ServiceVersion
		{
			get
			{
				return _ServiceVersion;
			}
			set
			{
				OnServiceVersionChanging(value);
				ReportPropertyChanging("ServiceVersion");
				_ServiceVersion = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ServiceVersion");
				OnServiceVersionChanged();
			}
		}
		private global::System.String _ServiceVersion;
		partial void OnServiceVersionChanging(global::System.String value);
		partial void OnServiceVersionChanged();
		
		/// <summary>
		/// There are no comments for Property ServiceApplicationPath in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String ServiceApplicationPath
		{
			get
			{
				return _ServiceApplicationPath;
			}
			set
			{
				OnServiceApplicationPathChanging(value);
				ReportPropertyChanging("ServiceApplicationPath");
				_ServiceApplicationPath = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("ServiceApplicationPath");
				OnServiceApplicationPathChanged();
			}
		}
		private global::System.String _ServiceApplicationPath;
		partial void OnServiceApplicationPathChanging(global::System.String value);
		partial void OnServiceApplicationPathChanged();
		
		/// <summary>
		/// There are no comments for Property MachineName in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String MachineName
		{
			get
			{
				return _MachineName;
			}
			set
			{
				OnMachineNameChanging(value);
				ReportPropertyChanging("MachineName");
				_MachineName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("MachineName");
				OnMachineNameChanged();
			}
		}
		private global::System.String _MachineName;
		partial void OnMachineNameChanging(global::System.String value);
		partial void OnMachineNameChanged();
		
		/// <summary>
		/// There are no comments for Property OSVersion in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String OSVersion
		{
			get
			{
				return _OSVersion;
			}
			set
			{
				OnOSVersionChanging(value);
				ReportPropertyChanging("OSVersion");
				_OSVersion = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("OSVersion");
				OnOSVersionChanged();
			}
		}
		private global::System.String _OSVersion;
		partial void OnOSVersionChanging(global::System.String value);
		partial void OnOSVersionChanged();
		
		/// <summary>
		/// There are no comments for Property IPAddress in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public global::System.String IPAddress
		{
			get
			{
				return _IPAddress;
			}
			set
			{
				OnIPAddressChanging(value);
				ReportPropertyChanging("IPAddress");
				_IPAddress = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
				ReportPropertyChanged("IPAddress");
				OnIPAddressChanged();
			}
		}
		private global::System.String _IPAddress;
		partial void OnIPAddressChanging(global::System.String value);
		partial void OnIPAddressChanged();
		
		/// <summary>
		/// There are no comments for Property CreateByUserID in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.Int32> CreateByUserID
		{
			get
			{
				return _CreateByUserID;
			}
			set
			{
				OnCreateByUserIDChanging(value);
				ReportPropertyChanging("CreateByUserID");
				_CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("CreateByUserID");
				OnCreateByUserIDChanged();
			}
		}
		private Nullable<global::System.Int32> _CreateByUserID;
		partial void OnCreateByUserIDChanging(Nullable<global::System.Int32> value);
		partial void OnCreateByUserIDChanged();
		
		/// <summary>
		/// There are no comments for Property CreateDate in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.DateTime> CreateDate
		{
			get
			{
				return _CreateDate;
			}
			set
			{
				OnCreateDateChanging(value);
				ReportPropertyChanging("CreateDate");
				_CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("CreateDate");
				OnCreateDateChanged();
			}
		}
		private Nullable<global::System.DateTime> _CreateDate;
		partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
		partial void OnCreateDateChanged();
		
		/// <summary>
		/// There are no comments for Property ModifyByUserID in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.Int32> ModifyByUserID
		{
			get
			{
				return _ModifyByUserID;
			}
			set
			{
				OnModifyByUserIDChanging(value);
				ReportPropertyChanging("ModifyByUserID");
				_ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("ModifyByUserID");
				OnModifyByUserIDChanged();
			}
		}
		private Nullable<global::System.Int32> _ModifyByUserID;
		partial void OnModifyByUserIDChanging(Nullable<global::System.Int32> value);
		partial void OnModifyByUserIDChanged();
		
		/// <summary>
		/// There are no comments for Property ModifyDate in the schema.
		/// </summary>
		[global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
		[global::System.Runtime.Serialization.DataMemberAttribute()]
		public Nullable<global::System.DateTime> ModifyDate
		{
			get
			{
				return _ModifyDate;
			}
			set
			{
				OnModifyDateChanging(value);
				ReportPropertyChanging("ModifyDate");
				_ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
				ReportPropertyChanged("ModifyDate");
				OnModifyDateChanged();
			}
		}
		private Nullable<global::System.DateTime> _ModifyDate;
		partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
		partial void OnModifyDateChanged();

		#endregion
	
	}
}

#pragma warning restore 1591
