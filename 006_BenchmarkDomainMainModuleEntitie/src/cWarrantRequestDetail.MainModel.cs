using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.ServiceModel;
using System.Runtime.Serialization;
using FENRIZA;
using FENRIZA.Domain;
using FENRIZA.Utilities;
using FENRIZA.Domain.Core;
using FENRIZA.Domain.Core.Entities;
namespace Benchmark.Domain.MainModule.Entities { 
    #region cWarrantRequestDetail
    [DataContract(IsReference=true), KnownType(typeof(cCase)), KnownType(typeof(cCaseProcessAction)), KnownType(typeof(cWarrantRequest))]
    [GeneratedCode("STE-EF", ".NET 4.0"), ExcludeFromCodeCoverage()]
	public class cWarrantRequestDetail : Publisher, FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, System.ComponentModel.INotifyPropertyChanged, IPublisher
	{
        #region Private Fields
		private g _globalClass;
		private int _warrantRequestDetailID;
		private Nullable<int> _warrantRequestID;
		private Nullable<int> _caseID;
		private Nullable<int> _caseProcessActionID;
		private Nullable<System.DateTime> _createDate;
		private Nullable<int> _createByUserID;
		private Nullable<System.DateTime> _modifyDate;
		private Nullable<int> _modifyByUserID;
		private string _errors;
		private cCase _courtCase;
		private cCaseProcessAction _caseProcessAction;
		private cWarrantRequest _warrantRequest;
		private ObjectChangeTracker _changeTracker;
        
        #endregion

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get
            {
                return "tblWarrantRequestDetail";
            }
        }

	    public Int32 ID
	    { 
		    get
		    {
			    Int32 val = 0;
			    Int32.TryParse(this.WarrantRequestDetailID.ToString(), out val);
			    return val;
		    }
	    }
        #region Primitive Properties
	
		[DataMember()]
		public int WarrantRequestDetailID
		{
			get { return _warrantRequestDetailID; }
			set
			{
				if(_warrantRequestDetailID != value)
				{
					// The value of a property that is part of the object's key has been changed. Apply extra checks if object tracking is enabled.
					PublishChanged("WarrantRequestDetailID", _warrantRequestDetailID, value);
					if(ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
					{
							throw new InvalidOperationException("The property \'WarrantRequestDetailID\' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
					}
					_warrantRequestDetailID = value;
					OnPropertyChanged("WarrantRequestDetailID");
				}
			}
		}

		[DataMember()]
		public Nullable<int> WarrantRequestID
		{
			get { return _warrantRequestID; }
			set
			{
				if (_warrantRequestID != value)
				{
					PublishChanged("WarrantRequestID", _warrantRequestID, value);
					ChangeTracker.RecordOriginalValue("WarrantRequestID", _warrantRequestID);
					if (!IsDeserializing)
					{
						if (WarrantRequest != null && WarrantRequest.WarrantRequestID != value)
						{
							WarrantRequest = null;
						}
					}
					_warrantRequestID = value;
					OnPropertyChanged("WarrantRequestID");
				}
			}
		}

		[DataMember()]
		public Nullable<int> CaseID
		{
			get { return _caseID; }
			set
			{
				if (_caseID != value)
				{
					PublishChanged("CaseID", _caseID, value);
					ChangeTracker.RecordOriginalValue("CaseID", _caseID);
					if (!IsDeserializing)
					{
						if (CourtCase != null && CourtCase.CaseID != value)
						{
							CourtCase = null;
						}
					}
					_caseID = value;
					OnPropertyChanged("CaseID");
				}
			}
		}

		[DataMember()]
		public Nullable<int> CaseProcessActionID
		{
			get { return _caseProcessActionID; }
			set
			{
				if (_caseProcessActionID != value)
				{
					PublishChanged("CaseProcessActionID", _caseProcessActionID, value);
					ChangeTracker.RecordOriginalValue("CaseProcessActionID", _caseProcessActionID);
					if (!IsDeserializing)
					{
						if (CaseProcessAction != null && CaseProcessAction.CaseProcessActionID != value)
						{
							CaseProcessAction = null;
						}
					}
					_caseProcessActionID = value;
					OnPropertyChanged("CaseProcessActionID");
				}
			}
		}
    
		[DataMember()]
		public Nullable<System.DateTime> CreateDate
		{
			get {  if(!_createDate.HasValue) return DateTime.Now; return _createDate; }
			set
			{
				if (_createDate != value)
				{
					PublishChanged("CreateDate", _createDate, value);
					ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
					_createDate = value;
					OnPropertyChanged("CreateDate");
				}
			}
		}

		[DataMember()]
		public Nullable<int> CreateByUserID
		{
			get { return _createByUserID; }
			set
			{
				if (_createByUserID != value)
				{
					PublishChanged("CreateByUserID", _createByUserID, value);
					ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
					_createByUserID = value;
					OnPropertyChanged("CreateByUserID");
				}
			}
		}
    
		[DataMember()]
		public Nullable<System.DateTime> ModifyDate
		{
			get {  if(!_modifyDate.HasValue) return DateTime.Now; return _modifyDate; }
			set
			{
				if (_modifyDate != value)
				{
					PublishChanged("ModifyDate", _modifyDate, value);
					ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
					_modifyDate = value;
					OnPropertyChanged("ModifyDate");
				}
			}
		}

		[DataMember()]
		public Nullable<int> ModifyByUserID
		{
			get { return _modifyByUserID; }
			set
			{
				if (_modifyByUserID != value)
				{
					PublishChanged("ModifyByUserID", _modifyByUserID, value);
					ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
					_modifyByUserID = value;
					OnPropertyChanged("ModifyByUserID");
				}
			}
		}

		[DataMember()]
		public string Errors
		{
			get { return _errors; }
			set
			{
				if (_errors != value)
				{
					PublishChanged("Errors", _errors, value);
					ChangeTracker.RecordOriginalValue("Errors", _errors);
					_errors = value;
					OnPropertyChanged("Errors");
				}
			}
		}

        #endregion        

        #region Navigation Properties
		
		[DataMember()]
		public cCase CourtCase
		{
			get { return _courtCase; }
			set
			{
				if(!ReferenceEquals(_courtCase, value))
				{
					var previousValue = _courtCase;
					_courtCase = value;
					FixupCourtCase(previousValue);
					OnNavigationPropertyChanged("CourtCase");
				}
			}
		}

		[DataMember()]
		public cCaseProcessAction CaseProcessAction
		{
			get { return _caseProcessAction; }
			set
			{
				if(!ReferenceEquals(_caseProcessAction, value))
				{
					var previousValue = _caseProcessAction;
					_caseProcessAction = value;
					FixupCaseProcessAction(previousValue);
					OnNavigationPropertyChanged("CaseProcessAction");
				}
			}
		}

		[DataMember()]
		public cWarrantRequest WarrantRequest
		{
			get { return _warrantRequest; }
			set
			{
				if(!ReferenceEquals(_warrantRequest, value))
				{
					var previousValue = _warrantRequest;
					_warrantRequest = value;
					FixupWarrantRequest(previousValue);
					OnNavigationPropertyChanged("WarrantRequest");
				}
			}
		}
        #endregion

        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add
            {
                _propertyChanged += value;
            }
            remove
            {
                _propertyChanged -= value;
            }
        }
        private event PropertyChangedEventHandler _propertyChanged;
        
		[DataMember()]
		public ObjectChangeTracker ChangeTracker
		{
			get
			{
				if(_changeTracker == null)
				{
					_changeTracker = new  ObjectChangeTracker();
					_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
				}
				return _changeTracker;
			}
			set
			{
				if(_changeTracker != null)
				{
					_changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
				}
				_changeTracker = value;
				if(_changeTracker != null)
				{
					_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
				}
			}
		}

		private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
		{
			if(e.NewState == ObjectState.Deleted)
			{
				ClearNavigationProperties();
			}
		}
		
        protected bool IsDeserializing { get; private set; }

        [OnDeserializing()]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [OnDeserialized()]
        public void OnDeserializedMethod(StreamingContext context)
        {
            this.IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }
    
	    protected virtual void ClearNavigationProperties()
	    {
			CourtCase = null;
			CaseProcessAction = null;
			WarrantRequest = null;
	    }


        #region Association Fixup
        
        private void FixupCourtCase(Benchmark.Domain.MainModule.Entities.cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.WarrantRequestDetails.Contains(this))
            {
                previousValue.WarrantRequestDetails.Remove(this);
            }

            if (CourtCase != null)
            {
                if (!CourtCase.WarrantRequestDetails.Contains(this))
                {
                    CourtCase.WarrantRequestDetails.Add(this);
                }
                CaseID = CourtCase.CaseID;
            }
            else if (!skipKeys)
            {
                CaseID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase")
                    && (ChangeTracker.OriginalValues["CourtCase"] == CourtCase))
                {
                    ChangeTracker.OriginalValues.Remove("CourtCase");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CourtCase", previousValue);
                }
                if (CourtCase != null && !CourtCase.ChangeTracker.ChangeTrackingEnabled)
                {
                    CourtCase.StartTracking();
                }
            }
        }
        
        private void FixupCaseProcessAction(cCaseProcessAction previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.tblWarrantRequestDetails.Contains(this))
            {
                previousValue.tblWarrantRequestDetails.Remove(this);
            }

            if (CaseProcessAction != null)
            {
                if (!CaseProcessAction.tblWarrantRequestDetails.Contains(this))
                {
                    CaseProcessAction.tblWarrantRequestDetails.Add(this);
                }
                CaseProcessActionID = CaseProcessAction.CaseProcessActionID;
            }
            else if (!skipKeys)
            {
                CaseProcessActionID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CaseProcessAction")
                    && (ChangeTracker.OriginalValues["CaseProcessAction"] == CaseProcessAction))
                {
                    ChangeTracker.OriginalValues.Remove("CaseProcessAction");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("CaseProcessAction", previousValue);
                }
                if (CaseProcessAction != null && !CaseProcessAction.ChangeTracker.ChangeTrackingEnabled)
                {
                    CaseProcessAction.StartTracking();
                }
            }
        }
        
        private void FixupWarrantRequest(cWarrantRequest previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }

            if (previousValue != null && previousValue.WarrantRequestDetails.Contains(this))
            {
                previousValue.WarrantRequestDetails.Remove(this);
            }

            if (WarrantRequest != null)
            {
                if (!WarrantRequest.WarrantRequestDetails.Contains(this))
                {
                    WarrantRequest.WarrantRequestDetails.Add(this);
                }
                WarrantRequestID = WarrantRequest.WarrantRequestID;
            }
            else if (!skipKeys)
            {
                WarrantRequestID = null;
            }

            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("WarrantRequest")
                    && (ChangeTracker.OriginalValues["WarrantRequest"] == WarrantRequest))
                {
                    ChangeTracker.OriginalValues.Remove("WarrantRequest");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("WarrantRequest", previousValue);
                }
                if (WarrantRequest != null && !WarrantRequest.ChangeTracker.ChangeTrackingEnabled)
                {
                    WarrantRequest.StartTracking();
                }
            }
        }

        #endregion

		public string ParentTableName { get { return null;} set { }}
		public Nullable<int> ParentTableID { get { return 0;} set { }}
    }
    #endregion

}
