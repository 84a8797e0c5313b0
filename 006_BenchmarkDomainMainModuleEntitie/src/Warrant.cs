namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.Globalization;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using FENRIZA.Domain.Core.Entities;
    using System.CodeDom.Compiler;
    using System.Diagnostics.CodeAnalysis;

[KnownType(typeof(WarrantDocument))]
[GeneratedCode("STE-EF", ".NET 4.0")]
[ExcludeFromCodeCoverage()]
public  class Warrant : IObjectWithChangeTracker, INotifyPropertyChanged, INotifyComplexPropertyChanging
{
	[DataMember()]
	public WarrantDocument[] DocumentInfo { get; set; }

          
	public ObjectChangeTracker ChangeTracker { get { return null; } }

          
	public Nullable<int> CreateByUserID { get { return 0; } set { } }

          
	public Nullable<int> ModifyByUserID { get { return 0; } set { } }

          
	public string ParentTableName { get { return null; } set { } }

          
	public Nullable<int> ParentTableID { get { return 0; } set { } }

          
	private Nullable<int> _caseProcessActionID;

	[DataMember]
	public Nullable<int> CaseProcessActionID
	{
		get { return _caseProcessActionID; }
		set
		{
		    if ((_caseProcessActionID != value))
		    {
		        OnComplexPropertyChanging();
		        _caseProcessActionID = value;
		        OnPropertyChanged("CaseProcessActionID");
		    }
		}
	}

          
	private string _warrantNumber;

	[DataMember]
	public string WarrantNumber
	{
		get { return _warrantNumber; }
		set
		{
		    if ((_warrantNumber != value))
		    {
		        OnComplexPropertyChanging();
		        _warrantNumber = value;
		        OnPropertyChanged("WarrantNumber");
		    }
		}
	}

          
	private string _caseNumber;

	[DataMember]
	public string CaseNumber
	{
		get { return _caseNumber; }
		set
		{
		    if ((_caseNumber != value))
		    {
		        OnComplexPropertyChanging();
		        _caseNumber = value;
		        OnPropertyChanged("CaseNumber");
		    }
		}
	}

          
	private string _warrantDescription;

	[DataMember]
	public string WarrantDescription
	{
		get { return _warrantDescription; }
		set
		{
		    if ((_warrantDescription != value))
		    {
		        OnComplexPropertyChanging();
		        _warrantDescription = value;
		        OnPropertyChanged("WarrantDescription");
		    }
		}
	}

          
	private Nullable<DateTime> _orderDate;

	[DataMember]
	public Nullable<DateTime> OrderDate
	{
		get { return _orderDate; }
		set
		{
		    if (_orderDate != value)
		    {
		        OnComplexPropertyChanging();
		        _orderDate = value;
		        OnPropertyChanged("OrderDate");
		    }
		}
	}

          
	private string _orderedByJudge;

	[DataMember]
	public string OrderedByJudge
	{
		get { return _orderedByJudge; }
		set
		{
		    if ((_orderedByJudge != value))
		    {
		        OnComplexPropertyChanging();
		        _orderedByJudge = value;
		        OnPropertyChanged("OrderedByJudge");
		    }
		}
	}

          
	private string _releaseOptions;

	[DataMember]
	public string ReleaseOptions
	{
		get { return _releaseOptions; }
		set
		{
		    if ((_releaseOptions != value))
		    {
		        OnComplexPropertyChanging();
		        _releaseOptions = value;
		        OnPropertyChanged("ReleaseOptions");
		    }
		}
	}

          
	private Nullable<decimal> _setBondAmount;

	[DataMember]
	public Nullable<decimal> SetBondAmount
	{
		get { return _setBondAmount; }
		set
		{
		    if ((_setBondAmount != value))
		    {
		        OnComplexPropertyChanging();
		        _setBondAmount = value;
		        OnPropertyChanged("SetBondAmount");
		    }
		}
	}

          
	private Nullable<DateTime> _issueDate;

	[DataMember]
	public Nullable<DateTime> IssueDate
	{
		get { return _issueDate; }
		set
		{
		    if (_issueDate != value)
		    {
		        OnComplexPropertyChanging();
		        _issueDate = value;
		        OnPropertyChanged("IssueDate");
		    }
		}
	}

          
	private string _issuedTo;

	[DataMember]
	public string IssuedTo
	{
		get { return _issuedTo; }
		set
		{
		    if ((_issuedTo != value))
		    {
		        OnComplexPropertyChanging();
		        _issuedTo = value;
		        OnPropertyChanged("IssuedTo");
		    }
		}
	}

          
	private string _issuedToAddress;

	[DataMember]
	public string IssuedToAddress
	{
		get { return _issuedToAddress; }
		set
		{
		    if ((_issuedToAddress != value))
		    {
		        OnComplexPropertyChanging();
		        _issuedToAddress = value;
		        OnPropertyChanged("IssuedToAddress");
		    }
		}
	}

          
	private string _issuedToAddress2;

	[DataMember]
	public string IssuedToAddress2
	{
		get { return _issuedToAddress2; }
		set
		{
		    if ((_issuedToAddress2 != value))
		    {
		        OnComplexPropertyChanging();
		        _issuedToAddress2 = value;
		        OnPropertyChanged("IssuedToAddress2");
		    }
		}
	}

          
	private string _issuedToAddressCity;

	[DataMember]
	public string IssuedToAddressCity
	{
		get { return _issuedToAddressCity; }
		set
		{
		    if ((_issuedToAddressCity != value))
		    {
		        OnComplexPropertyChanging();
		        _issuedToAddressCity = value;
		        OnPropertyChanged("IssuedToAddressCity");
		    }
		}
	}

          
	private string _issuedToAddressState;

	[DataMember]
	public string IssuedToAddressState
	{
		get { return _issuedToAddressState; }
		set
		{
		    if ((_issuedToAddressState != value))
		    {
		        OnComplexPropertyChanging();
		        _issuedToAddressState = value;
		        OnPropertyChanged("IssuedToAddressState");
		    }
		}
	}

          
	private string _issuedToAddressZip;

	[DataMember]
	public string IssuedToAddressZip
	{
		get { return _issuedToAddressZip; }
		set
		{
		    if ((_issuedToAddressZip != value))
		    {
		        OnComplexPropertyChanging();
		        _issuedToAddressZip = value;
		        OnPropertyChanged("IssuedToAddressZip");
		    }
		}
	}

          
	private string _requestedBy;

	[DataMember]
	public string RequestedBy
	{
		get { return _requestedBy; }
		set
		{
		    if ((_requestedBy != value))
		    {
		        OnComplexPropertyChanging();
		        _requestedBy = value;
		        OnPropertyChanged("RequestedBy");
		    }
		}
	}

          
	private string _requestedByAddress;

	[DataMember]
	public string RequestedByAddress
	{
		get { return _requestedByAddress; }
		set
		{
		    if ((_requestedByAddress != value))
		    {
		        OnComplexPropertyChanging();
		        _requestedByAddress = value;
		        OnPropertyChanged("RequestedByAddress");
		    }
		}
	}

          
	private string _requestedByAddress2;

	[DataMember]
	public string RequestedByAddress2
	{
		get { return _requestedByAddress2; }
		set
		{
		    if ((_requestedByAddress2 != value))
		    {
		        OnComplexPropertyChanging();
		        _requestedByAddress2 = value;
		        OnPropertyChanged("RequestedByAddress2");
		    }
		}
	}

          
	private string _requestedByAddressCity;

	[DataMember]
	public string RequestedByAddressCity
	{
		get { return _requestedByAddressCity; }
		set
		{
		    if ((_requestedByAddressCity != value))
		    {
		        OnComplexPropertyChanging();
		        _requestedByAddressCity = value;
		        OnPropertyChanged("RequestedByAddressCity");
		    }
		}
	}

          
	private string _requestedByAddressState;

	[DataMember]
	public string RequestedByAddressState
	{
		get { return _requestedByAddressState; }
		set
		{
		    if ((_requestedByAddressState != value))
		    {
		        OnComplexPropertyChanging();
		        _requestedByAddressState = value;
		        OnPropertyChanged("RequestedByAddressState");
		    }
		}
	}

          
	private string _requestedByAddressZip;

	[DataMember]
	public string RequestedByAddressZip
	{
		get { return _requestedByAddressZip; }
		set
		{
		    if ((_requestedByAddressZip != value))
		    {
		        OnComplexPropertyChanging();
		        _requestedByAddressZip = value;
		        OnPropertyChanged("RequestedByAddressZip");
		    }
		}
	}

          
	private Nullable<DateTime> _relatedEventDate;

	[DataMember]
	public Nullable<DateTime> RelatedEventDate
	{
		get { return _relatedEventDate; }
		set
		{
		    if (_relatedEventDate != value)
		    {
		        OnComplexPropertyChanging();
		        _relatedEventDate = value;
		        OnPropertyChanged("RelatedEventDate");
		    }
		}
	}

          
	private string _relatedEventDescription;

	[DataMember]
	public string RelatedEventDescription
	{
		get { return _relatedEventDescription; }
		set
		{
		    if ((_relatedEventDescription != value))
		    {
		        OnComplexPropertyChanging();
		        _relatedEventDescription = value;
		        OnPropertyChanged("RelatedEventDescription");
		    }
		}
	}

          
	private string _statusCode;

	[DataMember]
	public string StatusCode
	{
		get { return _statusCode; }
		set
		{
		    if ((_statusCode != value))
		    {
		        OnComplexPropertyChanging();
		        _statusCode = value;
		        OnPropertyChanged("StatusCode");
		    }
		}
	}

          
	private string _statusDescription;

	[DataMember]
	public string StatusDescription
	{
		get { return _statusDescription; }
		set
		{
		    if ((_statusDescription != value))
		    {
		        OnComplexPropertyChanging();
		        _statusDescription = value;
		        OnPropertyChanged("StatusDescription");
		    }
		}
	}

          
	private Nullable<DateTime> _createDate;

	[DataMember]
	public Nullable<DateTime> CreateDate
	{
		get { return _createDate; }
		set
		{
		    if (_createDate != value)
		    {
		        OnComplexPropertyChanging();
		        _createDate = value;
		        OnPropertyChanged("CreateDate");
		    }
		}
	}

          
	private Nullable<DateTime> _modifyDate;

	[DataMember]
	public Nullable<DateTime> ModifyDate
	{
		get { return _modifyDate; }
		set
		{
		    if (_modifyDate != value)
		    {
		        OnComplexPropertyChanging();
		        _modifyDate = value;
		        OnPropertyChanged("ModifyDate");
		    }
		}
	}

          
	private Nullable<DateTime> _dateOfBirth;

	[DataMember]
	public Nullable<DateTime> DateOfBirth
	{
		get { return _dateOfBirth; }
		set
		{
		    if (_dateOfBirth != value)
		    {
		        OnComplexPropertyChanging();
		        _dateOfBirth = value;
		        OnPropertyChanged("DateOfBirth");
		    }
		}
	}

          
	private string _gender;

	[DataMember]
	public string Gender
	{
		get { return _gender; }
		set
		{
		    if ((_gender != value))
		    {
		        OnComplexPropertyChanging();
		        _gender = value;
		        OnPropertyChanged("Gender");
		    }
		}
	}

          
	private string _hairColor;

	[DataMember]
	public string HairColor
	{
		get { return _hairColor; }
		set
		{
		    if ((_hairColor != value))
		    {
		        OnComplexPropertyChanging();
		        _hairColor = value;
		        OnPropertyChanged("HairColor");
		    }
		}
	}

          
	private string _eyeColor;

	[DataMember]
	public string EyeColor
	{
		get { return _eyeColor; }
		set
		{
		    if ((_eyeColor != value))
		    {
		        OnComplexPropertyChanging();
		        _eyeColor = value;
		        OnPropertyChanged("EyeColor");
		    }
		}
	}

          
	private string _sSN;

	[DataMember]
	public string SSN
	{
		get { return _sSN; }
		set
		{
		    if ((_sSN != value))
		    {
		        OnComplexPropertyChanging();
		        _sSN = value;
		        OnPropertyChanged("SSN");
		    }
		}
	}

          
	private string _driversLicenseNumber;

	[DataMember]
	public string DriversLicenseNumber
	{
		get { return _driversLicenseNumber; }
		set
		{
		    if ((_driversLicenseNumber != value))
		    {
		        OnComplexPropertyChanging();
		        _driversLicenseNumber = value;
		        OnPropertyChanged("DriversLicenseNumber");
		    }
		}
	}

          
	private string _driversLicenseState;

	[DataMember]
	public string DriversLicenseState
	{
		get { return _driversLicenseState; }
		set
		{
		    if ((_driversLicenseState != value))
		    {
		        OnComplexPropertyChanging();
		        _driversLicenseState = value;
		        OnPropertyChanged("DriversLicenseState");
		    }
		}
	}

          
	private string _driversLicenseClass;

	[DataMember]
	public string DriversLicenseClass
	{
		get { return _driversLicenseClass; }
		set
		{
		    if ((_driversLicenseClass != value))
		    {
		        OnComplexPropertyChanging();
		        _driversLicenseClass = value;
		        OnPropertyChanged("DriversLicenseClass");
		    }
		}
	}

          
	private string _height;

	[DataMember]
	public string Height
	{
		get { return _height; }
		set
		{
		    if ((_height != value))
		    {
		        OnComplexPropertyChanging();
		        _height = value;
		        OnPropertyChanged("Height");
		    }
		}
	}

          
	private string _weight;

	[DataMember]
	public string Weight
	{
		get { return _weight; }
		set
		{
		    if ((_weight != value))
		    {
		        OnComplexPropertyChanging();
		        _weight = value;
		        OnPropertyChanged("Weight");
		    }
		}
	}

          
	private string _identifyingCharacteristics;

	[DataMember]
	public string IdentifyingCharacteristics
	{
		get { return _identifyingCharacteristics; }
		set
		{
		    if ((_identifyingCharacteristics != value))
		    {
		        OnComplexPropertyChanging();
		        _identifyingCharacteristics = value;
		        OnPropertyChanged("IdentifyingCharacteristics");
		    }
		}
	}

          
	private string _race;

	[DataMember]
	public string Race
	{
		get { return _race; }
		set
		{
		    if ((_race != value))
		    {
		        OnComplexPropertyChanging();
		        _race = value;
		        OnPropertyChanged("Race");
		    }
		}
	}

          
	private string _countryOfBirth;

	[DataMember]
	public string CountryOfBirth
	{
		get { return _countryOfBirth; }
		set
		{
		    if ((_countryOfBirth != value))
		    {
		        OnComplexPropertyChanging();
		        _countryOfBirth = value;
		        OnPropertyChanged("CountryOfBirth");
		    }
		}
	}

          
	private string _uSCitizen;

	[DataMember]
	public string USCitizen
	{
		get { return _uSCitizen; }
		set
		{
		    if ((_uSCitizen != value))
		    {
		        OnComplexPropertyChanging();
		        _uSCitizen = value;
		        OnPropertyChanged("USCitizen");
		    }
		}
	}

          
	private string _needsInterpreterLanguage;

	[DataMember]
	public string NeedsInterpreterLanguage
	{
		get { return _needsInterpreterLanguage; }
		set
		{
		    if ((_needsInterpreterLanguage != value))
		    {
		        OnComplexPropertyChanging();
		        _needsInterpreterLanguage = value;
		        OnPropertyChanged("NeedsInterpreterLanguage");
		    }
		}
	}

          
	private string _issuingAgencyName;

	[DataMember]
	public string IssuingAgencyName
	{
		get { return _issuingAgencyName; }
		set
		{
		    if ((_issuingAgencyName != value))
		    {
		        OnComplexPropertyChanging();
		        _issuingAgencyName = value;
		        OnPropertyChanged("IssuingAgencyName");
		    }
		}
	}
	private void OnComplexPropertyChanging()
	{
		if (_complexPropertyChanging != null)
		{
		    _complexPropertyChanging(this, new EventArgs());
		}
	}

	event EventHandler INotifyComplexPropertyChanging.ComplexPropertyChanging
	{
		add
		{
		_complexPropertyChanging += value;
		}
		remove
		{
		_complexPropertyChanging -= value;
		}
	}

	private event EventHandler _complexPropertyChanging;

	private void OnPropertyChanged(String propertyName)
	{
		if (_propertyChanged != null)
		{
		    _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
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

	public static void RecordComplexOriginalValues(string parentPropertyName, Warrant complexObject, ObjectChangeTracker changeTracker)
	{
		if (String.IsNullOrEmpty(parentPropertyName))
		{
		    throw new ArgumentException("String parameter cannot be null or empty.", "parentPropertyName");
		}
		if (changeTracker == null)
		{
		    throw new ArgumentNullException("changeTracker");
		}
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.CaseProcessActionID", parentPropertyName), (complexObject == null ? (Nullable<int>)null : complexObject.CaseProcessActionID));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.WarrantNumber", parentPropertyName), (complexObject == null ? (String)null : complexObject.WarrantNumber));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.CaseNumber", parentPropertyName), (complexObject == null ? (String)null : complexObject.CaseNumber));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.WarrantDescription", parentPropertyName), (complexObject == null ? (String)null : complexObject.WarrantDescription));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.OrderDate", parentPropertyName), (complexObject == null ? (Nullable<DateTime>)null : complexObject.OrderDate));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.OrderedByJudge", parentPropertyName), (complexObject == null ? (String)null : complexObject.OrderedByJudge));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.ReleaseOptions", parentPropertyName), (complexObject == null ? (String)null : complexObject.ReleaseOptions));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.SetBondAmount", parentPropertyName), (complexObject == null ? (Nullable<decimal>)null : complexObject.SetBondAmount));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssueDate", parentPropertyName), (complexObject == null ? (Nullable<DateTime>)null : complexObject.IssueDate));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuedTo", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuedTo));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuedToAddress", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuedToAddress));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuedToAddress2", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuedToAddress2));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuedToAddressCity", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuedToAddressCity));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuedToAddressState", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuedToAddressState));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuedToAddressZip", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuedToAddressZip));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RequestedBy", parentPropertyName), (complexObject == null ? (String)null : complexObject.RequestedBy));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RequestedByAddress", parentPropertyName), (complexObject == null ? (String)null : complexObject.RequestedByAddress));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RequestedByAddress2", parentPropertyName), (complexObject == null ? (String)null : complexObject.RequestedByAddress2));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RequestedByAddressCity", parentPropertyName), (complexObject == null ? (String)null : complexObject.RequestedByAddressCity));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RequestedByAddressState", parentPropertyName), (complexObject == null ? (String)null : complexObject.RequestedByAddressState));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RequestedByAddressZip", parentPropertyName), (complexObject == null ? (String)null : complexObject.RequestedByAddressZip));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RelatedEventDate", parentPropertyName), (complexObject == null ? (Nullable<DateTime>)null : complexObject.RelatedEventDate));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.RelatedEventDescription", parentPropertyName), (complexObject == null ? (String)null : complexObject.RelatedEventDescription));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.StatusCode", parentPropertyName), (complexObject == null ? (String)null : complexObject.StatusCode));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.StatusDescription", parentPropertyName), (complexObject == null ? (String)null : complexObject.StatusDescription));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.CreateDate", parentPropertyName), (complexObject == null ? (Nullable<DateTime>)null : complexObject.CreateDate));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.ModifyDate", parentPropertyName), (complexObject == null ? (Nullable<DateTime>)null : complexObject.ModifyDate));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.DateOfBirth", parentPropertyName), (complexObject == null ? (Nullable<DateTime>)null : complexObject.DateOfBirth));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.Gender", parentPropertyName), (complexObject == null ? (String)null : complexObject.Gender));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.HairColor", parentPropertyName), (complexObject == null ? (String)null : complexObject.HairColor));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.EyeColor", parentPropertyName), (complexObject == null ? (String)null : complexObject.EyeColor));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.SSN", parentPropertyName), (complexObject == null ? (String)null : complexObject.SSN));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.DriversLicenseNumber", parentPropertyName), (complexObject == null ? (String)null : complexObject.DriversLicenseNumber));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.DriversLicenseState", parentPropertyName), (complexObject == null ? (String)null : complexObject.DriversLicenseState));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.DriversLicenseClass", parentPropertyName), (complexObject == null ? (String)null : complexObject.DriversLicenseClass));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.Height", parentPropertyName), (complexObject == null ? (String)null : complexObject.Height));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.Weight", parentPropertyName), (complexObject == null ? (String)null : complexObject.Weight));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IdentifyingCharacteristics", parentPropertyName), (complexObject == null ? (String)null : complexObject.IdentifyingCharacteristics));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.Race", parentPropertyName), (complexObject == null ? (String)null : complexObject.Race));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.CountryOfBirth", parentPropertyName), (complexObject == null ? (String)null : complexObject.CountryOfBirth));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.USCitizen", parentPropertyName), (complexObject == null ? (String)null : complexObject.USCitizen));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.NeedsInterpreterLanguage", parentPropertyName), (complexObject == null ? (String)null : complexObject.NeedsInterpreterLanguage));
		changeTracker.RecordOriginalValue(String.Format(CultureInfo.InvariantCulture, "{0}.IssuingAgencyName", parentPropertyName), (complexObject == null ? (String)null : complexObject.IssuingAgencyName));
	}
}
}
