using System;
using System.ComponentModel;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
	#region Entities
	#region cCaseNote
		/// <summary>
		/// No Metadata Documentation available.
		/// </summary>
		[EdmEntityTypeAttribute(NamespaceName = "Benchmark.Infrastructure.Data.MainModule.Model", Name = "cCaseNote")]
		[Serializable()]
		[DataContractAttribute(IsReference=true)]
		public class cCaseNote : EntityObject
		{
			#region Factory Method
			
			/// <summary>
			/// Create a new cCaseNote object.
			/// </summary>
			/// <param name="caseNoteID">Initial value of CaseNoteID.</param>
			public static cCaseNote CreatecCaseNote(global::System.Int32 caseNoteID)
			{
				cCaseNote cCaseNote = new cCaseNote();
				cCaseNote.CaseNoteID = caseNoteID;
				return cCaseNote;
			}

			#endregion
			#region Primitive Properties
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
			[DataMemberAttribute()]
			public global::System.Int32 CaseNoteID
			{
				get
				{
					return _CaseNoteID;
				}
				set
				{
					if (_CaseNoteID != value)
					{
						ReportPropertyChanging("CaseNoteID");
						_CaseNoteID = StructuralObject.SetValidValue(value);
						ReportPropertyChanged("CaseNoteID");
					}
				}
			}
			private global::System.Int32 _CaseNoteID;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.Int32> CaseID
			{
				get
				{
					return _CaseID;
				}
				set
				{
					ReportPropertyChanging("CaseID");
					_CaseID = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("CaseID");
				}
			}
			private Nullable<global::System.Int32> _CaseID;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.Int32> CaseDocketID
			{
				get
				{
					return _CaseDocketID;
				}
				set
				{
					ReportPropertyChanging("CaseDocketID");
					_CaseDocketID = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("CaseDocketID");
				}
			}
			private Nullable<global::System.Int32> _CaseDocketID;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.DateTime> NoteDate
			{
				get
				{
					return _NoteDate;
				}
				set
				{
					ReportPropertyChanging("NoteDate");
					_NoteDate = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("NoteDate");
				}
			}
			private Nullable<global::System.DateTime> _NoteDate;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public global::System.String NoteText
			{
				get
				{
					return _NoteText;
				}
				set
				{
					ReportPropertyChanging("NoteText");
					_NoteText = StructuralObject.SetValidValue(value, true);
					ReportPropertyChanged("NoteText");
				}
			}
			private global::System.String _NoteText;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.Int16> PrivateNote
			{
				get
				{
					return _PrivateNote;
				}
				set
				{
					ReportPropertyChanging("PrivateNote");
					_PrivateNote = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("PrivateNote");
				}
			}
			private Nullable<global::System.Int16> _PrivateNote;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.Int32> CreateByUserID
			{
				get
				{
					return _CreateByUserID;
				}
				set
				{
					ReportPropertyChanging("CreateByUserID");
					_CreateByUserID = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("CreateByUserID");
				}
			}
			private Nullable<global::System.Int32> _CreateByUserID;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.DateTime> CreateDate
			{
				get
				{
					return _CreateDate;
				}
				set
				{
					ReportPropertyChanging("CreateDate");
					_CreateDate = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("CreateDate");
				}
			}
			private Nullable<global::System.DateTime> _CreateDate;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.Int32> ModifyByUserID
			{
				get
				{
					return _ModifyByUserID;
				}
				set
				{
					ReportPropertyChanging("ModifyByUserID");
					_ModifyByUserID = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("ModifyByUserID");
				}
			}
			private Nullable<global::System.Int32> _ModifyByUserID;
			
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
			[DataMemberAttribute()]
			public Nullable<global::System.DateTime> ModifyDate
			{
				get
				{
					return _ModifyDate;
				}
				set
				{
					ReportPropertyChanging("ModifyDate");
					_ModifyDate = StructuralObject.SetValidValue(value);
					ReportPropertyChanged("ModifyDate");
				}
			}
			private Nullable<global::System.DateTime> _ModifyDate;

			#endregion

			#region Navigation Properties
		
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[XmlIgnoreAttribute()]
			[SoapIgnoreAttribute()]
			[DataMemberAttribute()]
			[EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseNote_tblCase", "cCase")]
			public cCase CourtCase
			{
				get
				{
					return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCase", "cCase").Value;
				}
				set
				{
					((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCase", "cCase").Value = value;
				}
			}
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[BrowsableAttribute(false)]
			[DataMemberAttribute()]
			public EntityReference<cCase> CourtCaseReference
			{
				get
				{
					return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCase", "cCase");
				}
				set
				{
					if ((value != null))
					{
						((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCase", "cCase", value);
					}
				}
			}
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[XmlIgnoreAttribute()]
			[SoapIgnoreAttribute()]
			[DataMemberAttribute()]
			[EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseNote_tblCaseDocket", "cCaseDocket")]
			public cCaseDocket CaseDocket
			{
				get
				{
					return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCaseDocket", "cCaseDocket").Value;
				}
				set
				{
					((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCaseDocket", "cCaseDocket").Value = value;
				}
			}
			/// <summary>
			/// No Metadata Documentation available.
			/// </summary>
			[BrowsableAttribute(false)]
			[DataMemberAttribute()]
			public EntityReference<cCaseDocket> CaseDocketReference
			{
				get
				{
					return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCaseDocket", "cCaseDocket");
				}
				set
				{
					if ((value != null))
					{
						((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCaseDocket", "cCaseDocket", value);
					}
				}
			}

			#endregion
		}
	#endregion
	
	#endregion
}
