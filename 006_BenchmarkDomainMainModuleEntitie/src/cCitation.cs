namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Runtime.Serialization;
    using FENRIZA.Domain.Core.Entities;

    // Self-tracking entity of tblCitation, with the columns of the EntityObject copy of the same table
    // in 007 Model/, in the form of the other 006 entities.

    [DataContract(IsReference = true)]
    [KnownType(typeof(cCase))]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    public class cCitation : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;
        private int _citationID;
        private Nullable<int> _caseID;
        private Nullable<int> _caseDocketID;
        private Nullable<int> _templateID;
        private Nullable<int> _templateHighlightID;
        private string _citationNumber;
        private string _checkDigit;
        private Nullable<int> _jurisdictionID;
        private string _violationCityName;
        private Nullable<int> _agencyID;
        private Nullable<DateTime> _violationDate;
        private Nullable<bool> _commercialVehicle;
        private Nullable<int> _vehicleYear;
        private string _vehicleMake;
        private string _vehicleStyle;
        private string _vehicleColor;
        private Nullable<bool> _hazardousMaterials;
        private string _vehicleTagNumber;
        private string _vehicleTrailerTagNumber;
        private string _vehicleState;
        private Nullable<int> _vehicleTagExpirationYear;
        private Nullable<bool> _companionCitation;
        private string _violationLocation;
        private Nullable<int> _distanceFeet;
        private Nullable<int> _distanceMiles;
        private Nullable<bool> _directionN;
        private Nullable<bool> _directionS;
        private Nullable<bool> _directionE;
        private Nullable<bool> _directionW;
        private Nullable<int> _ofNode;
        private Nullable<int> _actualSpeed;
        private Nullable<int> _postedSpeed;
        private string _roadType;
        private Nullable<bool> _violationCarelessDriving;
        private Nullable<bool> _violationDevice;
        private Nullable<bool> _violationROW;
        private Nullable<bool> _violationLane;
        private Nullable<bool> _violationPassing;
        private Nullable<bool> _violationChildRestraint;
        private Nullable<bool> _violationDUI;
        private Nullable<decimal> _alcoholLevel;
        private Nullable<decimal> _additionalAlcoholLevel;
        private Nullable<bool> _violationSeatbelt;
        private Nullable<bool> _violationEquipment;
        private Nullable<bool> _violationTagExpired;
        private Nullable<bool> _violationTagExpiredLess;
        private Nullable<bool> _violationTagExpiredMore;
        private Nullable<bool> _violationInsurance;
        private Nullable<bool> _violationDLExpired;
        private Nullable<bool> _violationDLExpiredLess;
        private Nullable<bool> _violationDLExpiredMore;
        private Nullable<bool> _violationNoDL;
        private Nullable<bool> _violationSuspendedDL;
        private string _otherComments;
        private Nullable<bool> _fLDLEdit;
        private Nullable<int> _statuteID;
        private Nullable<bool> _crash;
        private Nullable<bool> _propertyDamage;
        private Nullable<decimal> _propertyDamageAmount;
        private Nullable<bool> _injury;
        private Nullable<bool> _seriousInjury;
        private Nullable<bool> _fatalInjury;
        private Nullable<short> _methodOfArrest;
        private Nullable<bool> _criminalCourtAppearanceRequired;
        private Nullable<bool> _infractionCourtAppearanceRequired;
        private Nullable<DateTime> _courtDate;
        private string _arrestDeliveredTo;
        private Nullable<DateTime> _arrestDeliveredDate;
        private Nullable<int> _officerID;
        private Nullable<bool> _dUIRefused;
        private Nullable<bool> _dUILicenseSurrendered;
        private string _dUILicenseNotSurrenderedReason;
        private Nullable<bool> _dUITemporaryPermitEligible;
        private string _dUITemporaryPermitNotEligibleReason;
        private string _dUIBAROffice;
        private Nullable<bool> _aggressiveDriver;
        private Nullable<bool> _criminalIndicator;
        private Nullable<decimal> _fineAmount;
        private string _officerInformation;
        private string _status;
        private Nullable<int> _documentID;
        private Nullable<int> _batchID;
        private Nullable<int> _fHPID;
        private Nullable<DateTime> _completeDate;
        private Nullable<int> _completeByUserID;
        private Nullable<DateTime> _checkOutDate;
        private Nullable<int> _checkOutByUserID;
        private Nullable<int> _tCATSLastID;
        private string _tCATSErrors;
        private Nullable<bool> _tCATSHasErrors;
        private Nullable<short> _tCATSFlag;
        private Nullable<short> _tCATSDisposition;
        private Nullable<bool> _sendToTCATS;
        private string _citationServiceRawData;
        private Nullable<bool> _eCitationSkip;
        private string _skipReason;
        private string _parkingMeterNumber;
        private Nullable<int> _createByUserID;
        private Nullable<DateTime> _createDate;
        private Nullable<int> _modifyByUserID;
        private Nullable<DateTime> _modifyDate;
        private Nullable<int> _licenseExpirationYear;
        private Nullable<DateTime> _dispositionSentDate;
        private Nullable<bool> _motorcycle;
        private Nullable<bool> _sixteenPassengerVehicle;
        private Nullable<bool> _officerReExam;
        private Nullable<bool> _dUIPassengerUnder18;
        private string _gPSLatitude;
        private string _gPSLongitude;
        private string _speedMeasuringDevice;
        private Nullable<bool> _dLSeized;
        private Nullable<bool> _officerDeliveryVerification;
        private Nullable<DateTime> _violationTime;
        private Nullable<bool> _constructionZone;
        private Nullable<bool> _schoolZone;
        private string _vehicleModel;
        private Nullable<int> _officer2ID;
        private string _officer2Information;
        private Nullable<bool> _workersPresent;
        private string _citationNumberNumeric;
        private Nullable<int> _vehicleTagExpirationMonth;
        private cCase _courtCase;
        private ObjectChangeTracker _changeTracker;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        public string TableName
        {
            get { return "tblCitation"; }
        }

        public int ID
        {
            get
            {
                int id = 0;
                int.TryParse(this.CitationID.ToString(), out id);
                return id;
            }
        }

        [DataMember]
        public int CitationID
        {
            get { return _citationID; }
            set
            {
                if (_citationID != value)
                {
                    PublishChanged("CitationID", _citationID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'CitationID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _citationID = value;
                    OnPropertyChanged("CitationID");
                }
            }
        }

        [DataMember]
        public Nullable<int> CaseID
        {
            get { return _caseID; }
            set
            {
                if (_caseID != value)
                {
                    PublishChanged("CaseID", _caseID, value);
                    ChangeTracker.RecordOriginalValue("CaseID", _caseID);
                    if (!IsDeserializing && CourtCase != null && CourtCase.CaseID != value)
                    {
                        CourtCase = null;
                    }
                    _caseID = value;
                    OnPropertyChanged("CaseID");
                }
            }
        }

        [DataMember]
        public Nullable<int> CaseDocketID
        {
            get { return _caseDocketID; }
            set
            {
                if (_caseDocketID != value)
                {
                    PublishChanged("CaseDocketID", _caseDocketID, value);
                    ChangeTracker.RecordOriginalValue("CaseDocketID", _caseDocketID);
                    _caseDocketID = value;
                    OnPropertyChanged("CaseDocketID");
                }
            }
        }

        [DataMember]
        public Nullable<int> TemplateID
        {
            get { return _templateID; }
            set
            {
                if (_templateID != value)
                {
                    PublishChanged("TemplateID", _templateID, value);
                    ChangeTracker.RecordOriginalValue("TemplateID", _templateID);
                    _templateID = value;
                    OnPropertyChanged("TemplateID");
                }
            }
        }

        [DataMember]
        public Nullable<int> TemplateHighlightID
        {
            get { return _templateHighlightID; }
            set
            {
                if (_templateHighlightID != value)
                {
                    PublishChanged("TemplateHighlightID", _templateHighlightID, value);
                    ChangeTracker.RecordOriginalValue("TemplateHighlightID", _templateHighlightID);
                    _templateHighlightID = value;
                    OnPropertyChanged("TemplateHighlightID");
                }
            }
        }

        [DataMember]
        public string CitationNumber
        {
            get { return _citationNumber; }
            set
            {
                if (_citationNumber != value)
                {
                    PublishChanged("CitationNumber", _citationNumber, value);
                    ChangeTracker.RecordOriginalValue("CitationNumber", _citationNumber);
                    _citationNumber = value;
                    OnPropertyChanged("CitationNumber");
                }
            }
        }

        [DataMember]
        public string CheckDigit
        {
            get { return _checkDigit; }
            set
            {
                if (_checkDigit != value)
                {
                    PublishChanged("CheckDigit", _checkDigit, value);
                    ChangeTracker.RecordOriginalValue("CheckDigit", _checkDigit);
                    _checkDigit = value;
                    OnPropertyChanged("CheckDigit");
                }
            }
        }

        [DataMember]
        public Nullable<int> JurisdictionID
        {
            get { return _jurisdictionID; }
            set
            {
                if (_jurisdictionID != value)
                {
                    PublishChanged("JurisdictionID", _jurisdictionID, value);
                    ChangeTracker.RecordOriginalValue("JurisdictionID", _jurisdictionID);
                    _jurisdictionID = value;
                    OnPropertyChanged("JurisdictionID");
                }
            }
        }

        [DataMember]
        public string ViolationCityName
        {
            get { return _violationCityName; }
            set
            {
                if (_violationCityName != value)
                {
                    PublishChanged("ViolationCityName", _violationCityName, value);
                    ChangeTracker.RecordOriginalValue("ViolationCityName", _violationCityName);
                    _violationCityName = value;
                    OnPropertyChanged("ViolationCityName");
                }
            }
        }

        [DataMember]
        public Nullable<int> AgencyID
        {
            get { return _agencyID; }
            set
            {
                if (_agencyID != value)
                {
                    PublishChanged("AgencyID", _agencyID, value);
                    ChangeTracker.RecordOriginalValue("AgencyID", _agencyID);
                    _agencyID = value;
                    OnPropertyChanged("AgencyID");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> ViolationDate
        {
            get { return _violationDate; }
            set
            {
                if (_violationDate != value)
                {
                    PublishChanged("ViolationDate", _violationDate, value);
                    ChangeTracker.RecordOriginalValue("ViolationDate", _violationDate);
                    _violationDate = value;
                    OnPropertyChanged("ViolationDate");
                }
            }
        }

        [DataMember]
        public Nullable<bool> CommercialVehicle
        {
            get { return _commercialVehicle; }
            set
            {
                if (_commercialVehicle != value)
                {
                    PublishChanged("CommercialVehicle", _commercialVehicle, value);
                    ChangeTracker.RecordOriginalValue("CommercialVehicle", _commercialVehicle);
                    _commercialVehicle = value;
                    OnPropertyChanged("CommercialVehicle");
                }
            }
        }

        [DataMember]
        public Nullable<int> VehicleYear
        {
            get { return _vehicleYear; }
            set
            {
                if (_vehicleYear != value)
                {
                    PublishChanged("VehicleYear", _vehicleYear, value);
                    ChangeTracker.RecordOriginalValue("VehicleYear", _vehicleYear);
                    _vehicleYear = value;
                    OnPropertyChanged("VehicleYear");
                }
            }
        }

        [DataMember]
        public string VehicleMake
        {
            get { return _vehicleMake; }
            set
            {
                if (_vehicleMake != value)
                {
                    PublishChanged("VehicleMake", _vehicleMake, value);
                    ChangeTracker.RecordOriginalValue("VehicleMake", _vehicleMake);
                    _vehicleMake = value;
                    OnPropertyChanged("VehicleMake");
                }
            }
        }

        [DataMember]
        public string VehicleStyle
        {
            get { return _vehicleStyle; }
            set
            {
                if (_vehicleStyle != value)
                {
                    PublishChanged("VehicleStyle", _vehicleStyle, value);
                    ChangeTracker.RecordOriginalValue("VehicleStyle", _vehicleStyle);
                    _vehicleStyle = value;
                    OnPropertyChanged("VehicleStyle");
                }
            }
        }

        [DataMember]
        public string VehicleColor
        {
            get { return _vehicleColor; }
            set
            {
                if (_vehicleColor != value)
                {
                    PublishChanged("VehicleColor", _vehicleColor, value);
                    ChangeTracker.RecordOriginalValue("VehicleColor", _vehicleColor);
                    _vehicleColor = value;
                    OnPropertyChanged("VehicleColor");
                }
            }
        }

        [DataMember]
        public Nullable<bool> HazardousMaterials
        {
            get { return _hazardousMaterials; }
            set
            {
                if (_hazardousMaterials != value)
                {
                    PublishChanged("HazardousMaterials", _hazardousMaterials, value);
                    ChangeTracker.RecordOriginalValue("HazardousMaterials", _hazardousMaterials);
                    _hazardousMaterials = value;
                    OnPropertyChanged("HazardousMaterials");
                }
            }
        }

        [DataMember]
        public string VehicleTagNumber
        {
            get { return _vehicleTagNumber; }
            set
            {
                if (_vehicleTagNumber != value)
                {
                    PublishChanged("VehicleTagNumber", _vehicleTagNumber, value);
                    ChangeTracker.RecordOriginalValue("VehicleTagNumber", _vehicleTagNumber);
                    _vehicleTagNumber = value;
                    OnPropertyChanged("VehicleTagNumber");
                }
            }
        }

        [DataMember]
        public string VehicleTrailerTagNumber
        {
            get { return _vehicleTrailerTagNumber; }
            set
            {
                if (_vehicleTrailerTagNumber != value)
                {
                    PublishChanged("VehicleTrailerTagNumber", _vehicleTrailerTagNumber, value);
                    ChangeTracker.RecordOriginalValue("VehicleTrailerTagNumber", _vehicleTrailerTagNumber);
                    _vehicleTrailerTagNumber = value;
                    OnPropertyChanged("VehicleTrailerTagNumber");
                }
            }
        }

        [DataMember]
        public string VehicleState
        {
            get { return _vehicleState; }
            set
            {
                if (_vehicleState != value)
                {
                    PublishChanged("VehicleState", _vehicleState, value);
                    ChangeTracker.RecordOriginalValue("VehicleState", _vehicleState);
                    _vehicleState = value;
                    OnPropertyChanged("VehicleState");
                }
            }
        }

        [DataMember]
        public Nullable<int> VehicleTagExpirationYear
        {
            get { return _vehicleTagExpirationYear; }
            set
            {
                if (_vehicleTagExpirationYear != value)
                {
                    PublishChanged("VehicleTagExpirationYear", _vehicleTagExpirationYear, value);
                    ChangeTracker.RecordOriginalValue("VehicleTagExpirationYear", _vehicleTagExpirationYear);
                    _vehicleTagExpirationYear = value;
                    OnPropertyChanged("VehicleTagExpirationYear");
                }
            }
        }

        [DataMember]
        public Nullable<bool> CompanionCitation
        {
            get { return _companionCitation; }
            set
            {
                if (_companionCitation != value)
                {
                    PublishChanged("CompanionCitation", _companionCitation, value);
                    ChangeTracker.RecordOriginalValue("CompanionCitation", _companionCitation);
                    _companionCitation = value;
                    OnPropertyChanged("CompanionCitation");
                }
            }
        }

        [DataMember]
        public string ViolationLocation
        {
            get { return _violationLocation; }
            set
            {
                if (_violationLocation != value)
                {
                    PublishChanged("ViolationLocation", _violationLocation, value);
                    ChangeTracker.RecordOriginalValue("ViolationLocation", _violationLocation);
                    _violationLocation = value;
                    OnPropertyChanged("ViolationLocation");
                }
            }
        }

        [DataMember]
        public Nullable<int> DistanceFeet
        {
            get { return _distanceFeet; }
            set
            {
                if (_distanceFeet != value)
                {
                    PublishChanged("DistanceFeet", _distanceFeet, value);
                    ChangeTracker.RecordOriginalValue("DistanceFeet", _distanceFeet);
                    _distanceFeet = value;
                    OnPropertyChanged("DistanceFeet");
                }
            }
        }

        [DataMember]
        public Nullable<int> DistanceMiles
        {
            get { return _distanceMiles; }
            set
            {
                if (_distanceMiles != value)
                {
                    PublishChanged("DistanceMiles", _distanceMiles, value);
                    ChangeTracker.RecordOriginalValue("DistanceMiles", _distanceMiles);
                    _distanceMiles = value;
                    OnPropertyChanged("DistanceMiles");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DirectionN
        {
            get { return _directionN; }
            set
            {
                if (_directionN != value)
                {
                    PublishChanged("DirectionN", _directionN, value);
                    ChangeTracker.RecordOriginalValue("DirectionN", _directionN);
                    _directionN = value;
                    OnPropertyChanged("DirectionN");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DirectionS
        {
            get { return _directionS; }
            set
            {
                if (_directionS != value)
                {
                    PublishChanged("DirectionS", _directionS, value);
                    ChangeTracker.RecordOriginalValue("DirectionS", _directionS);
                    _directionS = value;
                    OnPropertyChanged("DirectionS");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DirectionE
        {
            get { return _directionE; }
            set
            {
                if (_directionE != value)
                {
                    PublishChanged("DirectionE", _directionE, value);
                    ChangeTracker.RecordOriginalValue("DirectionE", _directionE);
                    _directionE = value;
                    OnPropertyChanged("DirectionE");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DirectionW
        {
            get { return _directionW; }
            set
            {
                if (_directionW != value)
                {
                    PublishChanged("DirectionW", _directionW, value);
                    ChangeTracker.RecordOriginalValue("DirectionW", _directionW);
                    _directionW = value;
                    OnPropertyChanged("DirectionW");
                }
            }
        }

        [DataMember]
        public Nullable<int> OfNode
        {
            get { return _ofNode; }
            set
            {
                if (_ofNode != value)
                {
                    PublishChanged("OfNode", _ofNode, value);
                    ChangeTracker.RecordOriginalValue("OfNode", _ofNode);
                    _ofNode = value;
                    OnPropertyChanged("OfNode");
                }
            }
        }

        [DataMember]
        public Nullable<int> ActualSpeed
        {
            get { return _actualSpeed; }
            set
            {
                if (_actualSpeed != value)
                {
                    PublishChanged("ActualSpeed", _actualSpeed, value);
                    ChangeTracker.RecordOriginalValue("ActualSpeed", _actualSpeed);
                    _actualSpeed = value;
                    OnPropertyChanged("ActualSpeed");
                }
            }
        }

        [DataMember]
        public Nullable<int> PostedSpeed
        {
            get { return _postedSpeed; }
            set
            {
                if (_postedSpeed != value)
                {
                    PublishChanged("PostedSpeed", _postedSpeed, value);
                    ChangeTracker.RecordOriginalValue("PostedSpeed", _postedSpeed);
                    _postedSpeed = value;
                    OnPropertyChanged("PostedSpeed");
                }
            }
        }

        [DataMember]
        public string RoadType
        {
            get { return _roadType; }
            set
            {
                if (_roadType != value)
                {
                    PublishChanged("RoadType", _roadType, value);
                    ChangeTracker.RecordOriginalValue("RoadType", _roadType);
                    _roadType = value;
                    OnPropertyChanged("RoadType");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationCarelessDriving
        {
            get { return _violationCarelessDriving; }
            set
            {
                if (_violationCarelessDriving != value)
                {
                    PublishChanged("ViolationCarelessDriving", _violationCarelessDriving, value);
                    ChangeTracker.RecordOriginalValue("ViolationCarelessDriving", _violationCarelessDriving);
                    _violationCarelessDriving = value;
                    OnPropertyChanged("ViolationCarelessDriving");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationDevice
        {
            get { return _violationDevice; }
            set
            {
                if (_violationDevice != value)
                {
                    PublishChanged("ViolationDevice", _violationDevice, value);
                    ChangeTracker.RecordOriginalValue("ViolationDevice", _violationDevice);
                    _violationDevice = value;
                    OnPropertyChanged("ViolationDevice");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationROW
        {
            get { return _violationROW; }
            set
            {
                if (_violationROW != value)
                {
                    PublishChanged("ViolationROW", _violationROW, value);
                    ChangeTracker.RecordOriginalValue("ViolationROW", _violationROW);
                    _violationROW = value;
                    OnPropertyChanged("ViolationROW");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationLane
        {
            get { return _violationLane; }
            set
            {
                if (_violationLane != value)
                {
                    PublishChanged("ViolationLane", _violationLane, value);
                    ChangeTracker.RecordOriginalValue("ViolationLane", _violationLane);
                    _violationLane = value;
                    OnPropertyChanged("ViolationLane");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationPassing
        {
            get { return _violationPassing; }
            set
            {
                if (_violationPassing != value)
                {
                    PublishChanged("ViolationPassing", _violationPassing, value);
                    ChangeTracker.RecordOriginalValue("ViolationPassing", _violationPassing);
                    _violationPassing = value;
                    OnPropertyChanged("ViolationPassing");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationChildRestraint
        {
            get { return _violationChildRestraint; }
            set
            {
                if (_violationChildRestraint != value)
                {
                    PublishChanged("ViolationChildRestraint", _violationChildRestraint, value);
                    ChangeTracker.RecordOriginalValue("ViolationChildRestraint", _violationChildRestraint);
                    _violationChildRestraint = value;
                    OnPropertyChanged("ViolationChildRestraint");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationDUI
        {
            get { return _violationDUI; }
            set
            {
                if (_violationDUI != value)
                {
                    PublishChanged("ViolationDUI", _violationDUI, value);
                    ChangeTracker.RecordOriginalValue("ViolationDUI", _violationDUI);
                    _violationDUI = value;
                    OnPropertyChanged("ViolationDUI");
                }
            }
        }

        [DataMember]
        public Nullable<decimal> AlcoholLevel
        {
            get { return _alcoholLevel; }
            set
            {
                if (_alcoholLevel != value)
                {
                    PublishChanged("AlcoholLevel", _alcoholLevel, value);
                    ChangeTracker.RecordOriginalValue("AlcoholLevel", _alcoholLevel);
                    _alcoholLevel = value;
                    OnPropertyChanged("AlcoholLevel");
                }
            }
        }

        [DataMember]
        public Nullable<decimal> AdditionalAlcoholLevel
        {
            get { return _additionalAlcoholLevel; }
            set
            {
                if (_additionalAlcoholLevel != value)
                {
                    PublishChanged("AdditionalAlcoholLevel", _additionalAlcoholLevel, value);
                    ChangeTracker.RecordOriginalValue("AdditionalAlcoholLevel", _additionalAlcoholLevel);
                    _additionalAlcoholLevel = value;
                    OnPropertyChanged("AdditionalAlcoholLevel");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationSeatbelt
        {
            get { return _violationSeatbelt; }
            set
            {
                if (_violationSeatbelt != value)
                {
                    PublishChanged("ViolationSeatbelt", _violationSeatbelt, value);
                    ChangeTracker.RecordOriginalValue("ViolationSeatbelt", _violationSeatbelt);
                    _violationSeatbelt = value;
                    OnPropertyChanged("ViolationSeatbelt");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationEquipment
        {
            get { return _violationEquipment; }
            set
            {
                if (_violationEquipment != value)
                {
                    PublishChanged("ViolationEquipment", _violationEquipment, value);
                    ChangeTracker.RecordOriginalValue("ViolationEquipment", _violationEquipment);
                    _violationEquipment = value;
                    OnPropertyChanged("ViolationEquipment");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationTagExpired
        {
            get { return _violationTagExpired; }
            set
            {
                if (_violationTagExpired != value)
                {
                    PublishChanged("ViolationTagExpired", _violationTagExpired, value);
                    ChangeTracker.RecordOriginalValue("ViolationTagExpired", _violationTagExpired);
                    _violationTagExpired = value;
                    OnPropertyChanged("ViolationTagExpired");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationTagExpiredLess
        {
            get { return _violationTagExpiredLess; }
            set
            {
                if (_violationTagExpiredLess != value)
                {
                    PublishChanged("ViolationTagExpiredLess", _violationTagExpiredLess, value);
                    ChangeTracker.RecordOriginalValue("ViolationTagExpiredLess", _violationTagExpiredLess);
                    _violationTagExpiredLess = value;
                    OnPropertyChanged("ViolationTagExpiredLess");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationTagExpiredMore
        {
            get { return _violationTagExpiredMore; }
            set
            {
                if (_violationTagExpiredMore != value)
                {
                    PublishChanged("ViolationTagExpiredMore", _violationTagExpiredMore, value);
                    ChangeTracker.RecordOriginalValue("ViolationTagExpiredMore", _violationTagExpiredMore);
                    _violationTagExpiredMore = value;
                    OnPropertyChanged("ViolationTagExpiredMore");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationInsurance
        {
            get { return _violationInsurance; }
            set
            {
                if (_violationInsurance != value)
                {
                    PublishChanged("ViolationInsurance", _violationInsurance, value);
                    ChangeTracker.RecordOriginalValue("ViolationInsurance", _violationInsurance);
                    _violationInsurance = value;
                    OnPropertyChanged("ViolationInsurance");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationDLExpired
        {
            get { return _violationDLExpired; }
            set
            {
                if (_violationDLExpired != value)
                {
                    PublishChanged("ViolationDLExpired", _violationDLExpired, value);
                    ChangeTracker.RecordOriginalValue("ViolationDLExpired", _violationDLExpired);
                    _violationDLExpired = value;
                    OnPropertyChanged("ViolationDLExpired");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationDLExpiredLess
        {
            get { return _violationDLExpiredLess; }
            set
            {
                if (_violationDLExpiredLess != value)
                {
                    PublishChanged("ViolationDLExpiredLess", _violationDLExpiredLess, value);
                    ChangeTracker.RecordOriginalValue("ViolationDLExpiredLess", _violationDLExpiredLess);
                    _violationDLExpiredLess = value;
                    OnPropertyChanged("ViolationDLExpiredLess");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationDLExpiredMore
        {
            get { return _violationDLExpiredMore; }
            set
            {
                if (_violationDLExpiredMore != value)
                {
                    PublishChanged("ViolationDLExpiredMore", _violationDLExpiredMore, value);
                    ChangeTracker.RecordOriginalValue("ViolationDLExpiredMore", _violationDLExpiredMore);
                    _violationDLExpiredMore = value;
                    OnPropertyChanged("ViolationDLExpiredMore");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationNoDL
        {
            get { return _violationNoDL; }
            set
            {
                if (_violationNoDL != value)
                {
                    PublishChanged("ViolationNoDL", _violationNoDL, value);
                    ChangeTracker.RecordOriginalValue("ViolationNoDL", _violationNoDL);
                    _violationNoDL = value;
                    OnPropertyChanged("ViolationNoDL");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ViolationSuspendedDL
        {
            get { return _violationSuspendedDL; }
            set
            {
                if (_violationSuspendedDL != value)
                {
                    PublishChanged("ViolationSuspendedDL", _violationSuspendedDL, value);
                    ChangeTracker.RecordOriginalValue("ViolationSuspendedDL", _violationSuspendedDL);
                    _violationSuspendedDL = value;
                    OnPropertyChanged("ViolationSuspendedDL");
                }
            }
        }

        [DataMember]
        public string OtherComments
        {
            get { return _otherComments; }
            set
            {
                if (_otherComments != value)
                {
                    PublishChanged("OtherComments", _otherComments, value);
                    ChangeTracker.RecordOriginalValue("OtherComments", _otherComments);
                    _otherComments = value;
                    OnPropertyChanged("OtherComments");
                }
            }
        }

        [DataMember]
        public Nullable<bool> FLDLEdit
        {
            get { return _fLDLEdit; }
            set
            {
                if (_fLDLEdit != value)
                {
                    PublishChanged("FLDLEdit", _fLDLEdit, value);
                    ChangeTracker.RecordOriginalValue("FLDLEdit", _fLDLEdit);
                    _fLDLEdit = value;
                    OnPropertyChanged("FLDLEdit");
                }
            }
        }

        [DataMember]
        public Nullable<int> StatuteID
        {
            get { return _statuteID; }
            set
            {
                if (_statuteID != value)
                {
                    PublishChanged("StatuteID", _statuteID, value);
                    ChangeTracker.RecordOriginalValue("StatuteID", _statuteID);
                    _statuteID = value;
                    OnPropertyChanged("StatuteID");
                }
            }
        }

        [DataMember]
        public Nullable<bool> Crash
        {
            get { return _crash; }
            set
            {
                if (_crash != value)
                {
                    PublishChanged("Crash", _crash, value);
                    ChangeTracker.RecordOriginalValue("Crash", _crash);
                    _crash = value;
                    OnPropertyChanged("Crash");
                }
            }
        }

        [DataMember]
        public Nullable<bool> PropertyDamage
        {
            get { return _propertyDamage; }
            set
            {
                if (_propertyDamage != value)
                {
                    PublishChanged("PropertyDamage", _propertyDamage, value);
                    ChangeTracker.RecordOriginalValue("PropertyDamage", _propertyDamage);
                    _propertyDamage = value;
                    OnPropertyChanged("PropertyDamage");
                }
            }
        }

        [DataMember]
        public Nullable<decimal> PropertyDamageAmount
        {
            get { return _propertyDamageAmount; }
            set
            {
                if (_propertyDamageAmount != value)
                {
                    PublishChanged("PropertyDamageAmount", _propertyDamageAmount, value);
                    ChangeTracker.RecordOriginalValue("PropertyDamageAmount", _propertyDamageAmount);
                    _propertyDamageAmount = value;
                    OnPropertyChanged("PropertyDamageAmount");
                }
            }
        }

        [DataMember]
        public Nullable<bool> Injury
        {
            get { return _injury; }
            set
            {
                if (_injury != value)
                {
                    PublishChanged("Injury", _injury, value);
                    ChangeTracker.RecordOriginalValue("Injury", _injury);
                    _injury = value;
                    OnPropertyChanged("Injury");
                }
            }
        }

        [DataMember]
        public Nullable<bool> SeriousInjury
        {
            get { return _seriousInjury; }
            set
            {
                if (_seriousInjury != value)
                {
                    PublishChanged("SeriousInjury", _seriousInjury, value);
                    ChangeTracker.RecordOriginalValue("SeriousInjury", _seriousInjury);
                    _seriousInjury = value;
                    OnPropertyChanged("SeriousInjury");
                }
            }
        }

        [DataMember]
        public Nullable<bool> FatalInjury
        {
            get { return _fatalInjury; }
            set
            {
                if (_fatalInjury != value)
                {
                    PublishChanged("FatalInjury", _fatalInjury, value);
                    ChangeTracker.RecordOriginalValue("FatalInjury", _fatalInjury);
                    _fatalInjury = value;
                    OnPropertyChanged("FatalInjury");
                }
            }
        }

        [DataMember]
        public Nullable<short> MethodOfArrest
        {
            get { return _methodOfArrest; }
            set
            {
                if (_methodOfArrest != value)
                {
                    PublishChanged("MethodOfArrest", _methodOfArrest, value);
                    ChangeTracker.RecordOriginalValue("MethodOfArrest", _methodOfArrest);
                    _methodOfArrest = value;
                    OnPropertyChanged("MethodOfArrest");
                }
            }
        }

        [DataMember]
        public Nullable<bool> CriminalCourtAppearanceRequired
        {
            get { return _criminalCourtAppearanceRequired; }
            set
            {
                if (_criminalCourtAppearanceRequired != value)
                {
                    PublishChanged("CriminalCourtAppearanceRequired", _criminalCourtAppearanceRequired, value);
                    ChangeTracker.RecordOriginalValue("CriminalCourtAppearanceRequired", _criminalCourtAppearanceRequired);
                    _criminalCourtAppearanceRequired = value;
                    OnPropertyChanged("CriminalCourtAppearanceRequired");
                }
            }
        }

        [DataMember]
        public Nullable<bool> InfractionCourtAppearanceRequired
        {
            get { return _infractionCourtAppearanceRequired; }
            set
            {
                if (_infractionCourtAppearanceRequired != value)
                {
                    PublishChanged("InfractionCourtAppearanceRequired", _infractionCourtAppearanceRequired, value);
                    ChangeTracker.RecordOriginalValue("InfractionCourtAppearanceRequired", _infractionCourtAppearanceRequired);
                    _infractionCourtAppearanceRequired = value;
                    OnPropertyChanged("InfractionCourtAppearanceRequired");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> CourtDate
        {
            get { return _courtDate; }
            set
            {
                if (_courtDate != value)
                {
                    PublishChanged("CourtDate", _courtDate, value);
                    ChangeTracker.RecordOriginalValue("CourtDate", _courtDate);
                    _courtDate = value;
                    OnPropertyChanged("CourtDate");
                }
            }
        }

        [DataMember]
        public string ArrestDeliveredTo
        {
            get { return _arrestDeliveredTo; }
            set
            {
                if (_arrestDeliveredTo != value)
                {
                    PublishChanged("ArrestDeliveredTo", _arrestDeliveredTo, value);
                    ChangeTracker.RecordOriginalValue("ArrestDeliveredTo", _arrestDeliveredTo);
                    _arrestDeliveredTo = value;
                    OnPropertyChanged("ArrestDeliveredTo");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> ArrestDeliveredDate
        {
            get { return _arrestDeliveredDate; }
            set
            {
                if (_arrestDeliveredDate != value)
                {
                    PublishChanged("ArrestDeliveredDate", _arrestDeliveredDate, value);
                    ChangeTracker.RecordOriginalValue("ArrestDeliveredDate", _arrestDeliveredDate);
                    _arrestDeliveredDate = value;
                    OnPropertyChanged("ArrestDeliveredDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> OfficerID
        {
            get { return _officerID; }
            set
            {
                if (_officerID != value)
                {
                    PublishChanged("OfficerID", _officerID, value);
                    ChangeTracker.RecordOriginalValue("OfficerID", _officerID);
                    _officerID = value;
                    OnPropertyChanged("OfficerID");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DUIRefused
        {
            get { return _dUIRefused; }
            set
            {
                if (_dUIRefused != value)
                {
                    PublishChanged("DUIRefused", _dUIRefused, value);
                    ChangeTracker.RecordOriginalValue("DUIRefused", _dUIRefused);
                    _dUIRefused = value;
                    OnPropertyChanged("DUIRefused");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DUILicenseSurrendered
        {
            get { return _dUILicenseSurrendered; }
            set
            {
                if (_dUILicenseSurrendered != value)
                {
                    PublishChanged("DUILicenseSurrendered", _dUILicenseSurrendered, value);
                    ChangeTracker.RecordOriginalValue("DUILicenseSurrendered", _dUILicenseSurrendered);
                    _dUILicenseSurrendered = value;
                    OnPropertyChanged("DUILicenseSurrendered");
                }
            }
        }

        [DataMember]
        public string DUILicenseNotSurrenderedReason
        {
            get { return _dUILicenseNotSurrenderedReason; }
            set
            {
                if (_dUILicenseNotSurrenderedReason != value)
                {
                    PublishChanged("DUILicenseNotSurrenderedReason", _dUILicenseNotSurrenderedReason, value);
                    ChangeTracker.RecordOriginalValue("DUILicenseNotSurrenderedReason", _dUILicenseNotSurrenderedReason);
                    _dUILicenseNotSurrenderedReason = value;
                    OnPropertyChanged("DUILicenseNotSurrenderedReason");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DUITemporaryPermitEligible
        {
            get { return _dUITemporaryPermitEligible; }
            set
            {
                if (_dUITemporaryPermitEligible != value)
                {
                    PublishChanged("DUITemporaryPermitEligible", _dUITemporaryPermitEligible, value);
                    ChangeTracker.RecordOriginalValue("DUITemporaryPermitEligible", _dUITemporaryPermitEligible);
                    _dUITemporaryPermitEligible = value;
                    OnPropertyChanged("DUITemporaryPermitEligible");
                }
            }
        }

        [DataMember]
        public string DUITemporaryPermitNotEligibleReason
        {
            get { return _dUITemporaryPermitNotEligibleReason; }
            set
            {
                if (_dUITemporaryPermitNotEligibleReason != value)
                {
                    PublishChanged("DUITemporaryPermitNotEligibleReason", _dUITemporaryPermitNotEligibleReason, value);
                    ChangeTracker.RecordOriginalValue("DUITemporaryPermitNotEligibleReason", _dUITemporaryPermitNotEligibleReason);
                    _dUITemporaryPermitNotEligibleReason = value;
                    OnPropertyChanged("DUITemporaryPermitNotEligibleReason");
                }
            }
        }

        [DataMember]
        public string DUIBAROffice
        {
            get { return _dUIBAROffice; }
            set
            {
                if (_dUIBAROffice != value)
                {
                    PublishChanged("DUIBAROffice", _dUIBAROffice, value);
                    ChangeTracker.RecordOriginalValue("DUIBAROffice", _dUIBAROffice);
                    _dUIBAROffice = value;
                    OnPropertyChanged("DUIBAROffice");
                }
            }
        }

        [DataMember]
        public Nullable<bool> AggressiveDriver
        {
            get { return _aggressiveDriver; }
            set
            {
                if (_aggressiveDriver != value)
                {
                    PublishChanged("AggressiveDriver", _aggressiveDriver, value);
                    ChangeTracker.RecordOriginalValue("AggressiveDriver", _aggressiveDriver);
                    _aggressiveDriver = value;
                    OnPropertyChanged("AggressiveDriver");
                }
            }
        }

        [DataMember]
        public Nullable<bool> CriminalIndicator
        {
            get { return _criminalIndicator; }
            set
            {
                if (_criminalIndicator != value)
                {
                    PublishChanged("CriminalIndicator", _criminalIndicator, value);
                    ChangeTracker.RecordOriginalValue("CriminalIndicator", _criminalIndicator);
                    _criminalIndicator = value;
                    OnPropertyChanged("CriminalIndicator");
                }
            }
        }

        [DataMember]
        public Nullable<decimal> FineAmount
        {
            get { return _fineAmount; }
            set
            {
                if (_fineAmount != value)
                {
                    PublishChanged("FineAmount", _fineAmount, value);
                    ChangeTracker.RecordOriginalValue("FineAmount", _fineAmount);
                    _fineAmount = value;
                    OnPropertyChanged("FineAmount");
                }
            }
        }

        [DataMember]
        public string OfficerInformation
        {
            get { return _officerInformation; }
            set
            {
                if (_officerInformation != value)
                {
                    PublishChanged("OfficerInformation", _officerInformation, value);
                    ChangeTracker.RecordOriginalValue("OfficerInformation", _officerInformation);
                    _officerInformation = value;
                    OnPropertyChanged("OfficerInformation");
                }
            }
        }

        [DataMember]
        public string Status
        {
            get { return _status; }
            set
            {
                if (_status != value)
                {
                    PublishChanged("Status", _status, value);
                    ChangeTracker.RecordOriginalValue("Status", _status);
                    _status = value;
                    OnPropertyChanged("Status");
                }
            }
        }

        [DataMember]
        public Nullable<int> DocumentID
        {
            get { return _documentID; }
            set
            {
                if (_documentID != value)
                {
                    PublishChanged("DocumentID", _documentID, value);
                    ChangeTracker.RecordOriginalValue("DocumentID", _documentID);
                    _documentID = value;
                    OnPropertyChanged("DocumentID");
                }
            }
        }

        [DataMember]
        public Nullable<int> BatchID
        {
            get { return _batchID; }
            set
            {
                if (_batchID != value)
                {
                    PublishChanged("BatchID", _batchID, value);
                    ChangeTracker.RecordOriginalValue("BatchID", _batchID);
                    _batchID = value;
                    OnPropertyChanged("BatchID");
                }
            }
        }

        [DataMember]
        public Nullable<int> FHPID
        {
            get { return _fHPID; }
            set
            {
                if (_fHPID != value)
                {
                    PublishChanged("FHPID", _fHPID, value);
                    ChangeTracker.RecordOriginalValue("FHPID", _fHPID);
                    _fHPID = value;
                    OnPropertyChanged("FHPID");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> CompleteDate
        {
            get { return _completeDate; }
            set
            {
                if (_completeDate != value)
                {
                    PublishChanged("CompleteDate", _completeDate, value);
                    ChangeTracker.RecordOriginalValue("CompleteDate", _completeDate);
                    _completeDate = value;
                    OnPropertyChanged("CompleteDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> CompleteByUserID
        {
            get { return _completeByUserID; }
            set
            {
                if (_completeByUserID != value)
                {
                    PublishChanged("CompleteByUserID", _completeByUserID, value);
                    ChangeTracker.RecordOriginalValue("CompleteByUserID", _completeByUserID);
                    _completeByUserID = value;
                    OnPropertyChanged("CompleteByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> CheckOutDate
        {
            get { return _checkOutDate; }
            set
            {
                if (_checkOutDate != value)
                {
                    PublishChanged("CheckOutDate", _checkOutDate, value);
                    ChangeTracker.RecordOriginalValue("CheckOutDate", _checkOutDate);
                    _checkOutDate = value;
                    OnPropertyChanged("CheckOutDate");
                }
            }
        }

        [DataMember]
        public Nullable<int> CheckOutByUserID
        {
            get { return _checkOutByUserID; }
            set
            {
                if (_checkOutByUserID != value)
                {
                    PublishChanged("CheckOutByUserID", _checkOutByUserID, value);
                    ChangeTracker.RecordOriginalValue("CheckOutByUserID", _checkOutByUserID);
                    _checkOutByUserID = value;
                    OnPropertyChanged("CheckOutByUserID");
                }
            }
        }

        [DataMember]
        public Nullable<int> TCATSLastID
        {
            get { return _tCATSLastID; }
            set
            {
                if (_tCATSLastID != value)
                {
                    PublishChanged("TCATSLastID", _tCATSLastID, value);
                    ChangeTracker.RecordOriginalValue("TCATSLastID", _tCATSLastID);
                    _tCATSLastID = value;
                    OnPropertyChanged("TCATSLastID");
                }
            }
        }

        [DataMember]
        public string TCATSErrors
        {
            get { return _tCATSErrors; }
            set
            {
                if (_tCATSErrors != value)
                {
                    PublishChanged("TCATSErrors", _tCATSErrors, value);
                    ChangeTracker.RecordOriginalValue("TCATSErrors", _tCATSErrors);
                    _tCATSErrors = value;
                    OnPropertyChanged("TCATSErrors");
                }
            }
        }

        [DataMember]
        public Nullable<bool> TCATSHasErrors
        {
            get { return _tCATSHasErrors; }
            set
            {
                if (_tCATSHasErrors != value)
                {
                    PublishChanged("TCATSHasErrors", _tCATSHasErrors, value);
                    ChangeTracker.RecordOriginalValue("TCATSHasErrors", _tCATSHasErrors);
                    _tCATSHasErrors = value;
                    OnPropertyChanged("TCATSHasErrors");
                }
            }
        }

        [DataMember]
        public Nullable<short> TCATSFlag
        {
            get { return _tCATSFlag; }
            set
            {
                if (_tCATSFlag != value)
                {
                    PublishChanged("TCATSFlag", _tCATSFlag, value);
                    ChangeTracker.RecordOriginalValue("TCATSFlag", _tCATSFlag);
                    _tCATSFlag = value;
                    OnPropertyChanged("TCATSFlag");
                }
            }
        }

        [DataMember]
        public Nullable<short> TCATSDisposition
        {
            get { return _tCATSDisposition; }
            set
            {
                if (_tCATSDisposition != value)
                {
                    PublishChanged("TCATSDisposition", _tCATSDisposition, value);
                    ChangeTracker.RecordOriginalValue("TCATSDisposition", _tCATSDisposition);
                    _tCATSDisposition = value;
                    OnPropertyChanged("TCATSDisposition");
                }
            }
        }

        [DataMember]
        public Nullable<bool> SendToTCATS
        {
            get { return _sendToTCATS; }
            set
            {
                if (_sendToTCATS != value)
                {
                    PublishChanged("SendToTCATS", _sendToTCATS, value);
                    ChangeTracker.RecordOriginalValue("SendToTCATS", _sendToTCATS);
                    _sendToTCATS = value;
                    OnPropertyChanged("SendToTCATS");
                }
            }
        }

        [DataMember]
        public string CitationServiceRawData
        {
            get { return _citationServiceRawData; }
            set
            {
                if (_citationServiceRawData != value)
                {
                    PublishChanged("CitationServiceRawData", _citationServiceRawData, value);
                    ChangeTracker.RecordOriginalValue("CitationServiceRawData", _citationServiceRawData);
                    _citationServiceRawData = value;
                    OnPropertyChanged("CitationServiceRawData");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ECitationSkip
        {
            get { return _eCitationSkip; }
            set
            {
                if (_eCitationSkip != value)
                {
                    PublishChanged("ECitationSkip", _eCitationSkip, value);
                    ChangeTracker.RecordOriginalValue("ECitationSkip", _eCitationSkip);
                    _eCitationSkip = value;
                    OnPropertyChanged("ECitationSkip");
                }
            }
        }

        [DataMember]
        public string SkipReason
        {
            get { return _skipReason; }
            set
            {
                if (_skipReason != value)
                {
                    PublishChanged("SkipReason", _skipReason, value);
                    ChangeTracker.RecordOriginalValue("SkipReason", _skipReason);
                    _skipReason = value;
                    OnPropertyChanged("SkipReason");
                }
            }
        }

        [DataMember]
        public string ParkingMeterNumber
        {
            get { return _parkingMeterNumber; }
            set
            {
                if (_parkingMeterNumber != value)
                {
                    PublishChanged("ParkingMeterNumber", _parkingMeterNumber, value);
                    ChangeTracker.RecordOriginalValue("ParkingMeterNumber", _parkingMeterNumber);
                    _parkingMeterNumber = value;
                    OnPropertyChanged("ParkingMeterNumber");
                }
            }
        }

        [DataMember]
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

        [DataMember]
        public Nullable<DateTime> CreateDate
        {
            get { return _createDate; }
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

        [DataMember]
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

        [DataMember]
        public Nullable<DateTime> ModifyDate
        {
            get { return _modifyDate; }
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

        [DataMember]
        public Nullable<int> LicenseExpirationYear
        {
            get { return _licenseExpirationYear; }
            set
            {
                if (_licenseExpirationYear != value)
                {
                    PublishChanged("LicenseExpirationYear", _licenseExpirationYear, value);
                    ChangeTracker.RecordOriginalValue("LicenseExpirationYear", _licenseExpirationYear);
                    _licenseExpirationYear = value;
                    OnPropertyChanged("LicenseExpirationYear");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> DispositionSentDate
        {
            get { return _dispositionSentDate; }
            set
            {
                if (_dispositionSentDate != value)
                {
                    PublishChanged("DispositionSentDate", _dispositionSentDate, value);
                    ChangeTracker.RecordOriginalValue("DispositionSentDate", _dispositionSentDate);
                    _dispositionSentDate = value;
                    OnPropertyChanged("DispositionSentDate");
                }
            }
        }

        [DataMember]
        public Nullable<bool> Motorcycle
        {
            get { return _motorcycle; }
            set
            {
                if (_motorcycle != value)
                {
                    PublishChanged("Motorcycle", _motorcycle, value);
                    ChangeTracker.RecordOriginalValue("Motorcycle", _motorcycle);
                    _motorcycle = value;
                    OnPropertyChanged("Motorcycle");
                }
            }
        }

        [DataMember]
        public Nullable<bool> SixteenPassengerVehicle
        {
            get { return _sixteenPassengerVehicle; }
            set
            {
                if (_sixteenPassengerVehicle != value)
                {
                    PublishChanged("SixteenPassengerVehicle", _sixteenPassengerVehicle, value);
                    ChangeTracker.RecordOriginalValue("SixteenPassengerVehicle", _sixteenPassengerVehicle);
                    _sixteenPassengerVehicle = value;
                    OnPropertyChanged("SixteenPassengerVehicle");
                }
            }
        }

        [DataMember]
        public Nullable<bool> OfficerReExam
        {
            get { return _officerReExam; }
            set
            {
                if (_officerReExam != value)
                {
                    PublishChanged("OfficerReExam", _officerReExam, value);
                    ChangeTracker.RecordOriginalValue("OfficerReExam", _officerReExam);
                    _officerReExam = value;
                    OnPropertyChanged("OfficerReExam");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DUIPassengerUnder18
        {
            get { return _dUIPassengerUnder18; }
            set
            {
                if (_dUIPassengerUnder18 != value)
                {
                    PublishChanged("DUIPassengerUnder18", _dUIPassengerUnder18, value);
                    ChangeTracker.RecordOriginalValue("DUIPassengerUnder18", _dUIPassengerUnder18);
                    _dUIPassengerUnder18 = value;
                    OnPropertyChanged("DUIPassengerUnder18");
                }
            }
        }

        [DataMember]
        public string GPSLatitude
        {
            get { return _gPSLatitude; }
            set
            {
                if (_gPSLatitude != value)
                {
                    PublishChanged("GPSLatitude", _gPSLatitude, value);
                    ChangeTracker.RecordOriginalValue("GPSLatitude", _gPSLatitude);
                    _gPSLatitude = value;
                    OnPropertyChanged("GPSLatitude");
                }
            }
        }

        [DataMember]
        public string GPSLongitude
        {
            get { return _gPSLongitude; }
            set
            {
                if (_gPSLongitude != value)
                {
                    PublishChanged("GPSLongitude", _gPSLongitude, value);
                    ChangeTracker.RecordOriginalValue("GPSLongitude", _gPSLongitude);
                    _gPSLongitude = value;
                    OnPropertyChanged("GPSLongitude");
                }
            }
        }

        [DataMember]
        public string SpeedMeasuringDevice
        {
            get { return _speedMeasuringDevice; }
            set
            {
                if (_speedMeasuringDevice != value)
                {
                    PublishChanged("SpeedMeasuringDevice", _speedMeasuringDevice, value);
                    ChangeTracker.RecordOriginalValue("SpeedMeasuringDevice", _speedMeasuringDevice);
                    _speedMeasuringDevice = value;
                    OnPropertyChanged("SpeedMeasuringDevice");
                }
            }
        }

        [DataMember]
        public Nullable<bool> DLSeized
        {
            get { return _dLSeized; }
            set
            {
                if (_dLSeized != value)
                {
                    PublishChanged("DLSeized", _dLSeized, value);
                    ChangeTracker.RecordOriginalValue("DLSeized", _dLSeized);
                    _dLSeized = value;
                    OnPropertyChanged("DLSeized");
                }
            }
        }

        [DataMember]
        public Nullable<bool> OfficerDeliveryVerification
        {
            get { return _officerDeliveryVerification; }
            set
            {
                if (_officerDeliveryVerification != value)
                {
                    PublishChanged("OfficerDeliveryVerification", _officerDeliveryVerification, value);
                    ChangeTracker.RecordOriginalValue("OfficerDeliveryVerification", _officerDeliveryVerification);
                    _officerDeliveryVerification = value;
                    OnPropertyChanged("OfficerDeliveryVerification");
                }
            }
        }

        [DataMember]
        public Nullable<DateTime> ViolationTime
        {
            get { return _violationTime; }
            set
            {
                if (_violationTime != value)
                {
                    PublishChanged("ViolationTime", _violationTime, value);
                    ChangeTracker.RecordOriginalValue("ViolationTime", _violationTime);
                    _violationTime = value;
                    OnPropertyChanged("ViolationTime");
                }
            }
        }

        [DataMember]
        public Nullable<bool> ConstructionZone
        {
            get { return _constructionZone; }
            set
            {
                if (_constructionZone != value)
                {
                    PublishChanged("ConstructionZone", _constructionZone, value);
                    ChangeTracker.RecordOriginalValue("ConstructionZone", _constructionZone);
                    _constructionZone = value;
                    OnPropertyChanged("ConstructionZone");
                }
            }
        }

        [DataMember]
        public Nullable<bool> SchoolZone
        {
            get { return _schoolZone; }
            set
            {
                if (_schoolZone != value)
                {
                    PublishChanged("SchoolZone", _schoolZone, value);
                    ChangeTracker.RecordOriginalValue("SchoolZone", _schoolZone);
                    _schoolZone = value;
                    OnPropertyChanged("SchoolZone");
                }
            }
        }

        [DataMember]
        public string VehicleModel
        {
            get { return _vehicleModel; }
            set
            {
                if (_vehicleModel != value)
                {
                    PublishChanged("VehicleModel", _vehicleModel, value);
                    ChangeTracker.RecordOriginalValue("VehicleModel", _vehicleModel);
                    _vehicleModel = value;
                    OnPropertyChanged("VehicleModel");
                }
            }
        }

        [DataMember]
        public Nullable<int> Officer2ID
        {
            get { return _officer2ID; }
            set
            {
                if (_officer2ID != value)
                {
                    PublishChanged("Officer2ID", _officer2ID, value);
                    ChangeTracker.RecordOriginalValue("Officer2ID", _officer2ID);
                    _officer2ID = value;
                    OnPropertyChanged("Officer2ID");
                }
            }
        }

        [DataMember]
        public string Officer2Information
        {
            get { return _officer2Information; }
            set
            {
                if (_officer2Information != value)
                {
                    PublishChanged("Officer2Information", _officer2Information, value);
                    ChangeTracker.RecordOriginalValue("Officer2Information", _officer2Information);
                    _officer2Information = value;
                    OnPropertyChanged("Officer2Information");
                }
            }
        }

        [DataMember]
        public Nullable<bool> WorkersPresent
        {
            get { return _workersPresent; }
            set
            {
                if (_workersPresent != value)
                {
                    PublishChanged("WorkersPresent", _workersPresent, value);
                    ChangeTracker.RecordOriginalValue("WorkersPresent", _workersPresent);
                    _workersPresent = value;
                    OnPropertyChanged("WorkersPresent");
                }
            }
        }

        [DataMember]
        public string CitationNumberNumeric
        {
            get { return _citationNumberNumeric; }
            set
            {
                if (_citationNumberNumeric != value)
                {
                    PublishChanged("CitationNumberNumeric", _citationNumberNumeric, value);
                    ChangeTracker.RecordOriginalValue("CitationNumberNumeric", _citationNumberNumeric);
                    _citationNumberNumeric = value;
                    OnPropertyChanged("CitationNumberNumeric");
                }
            }
        }

        [DataMember]
        public Nullable<int> VehicleTagExpirationMonth
        {
            get { return _vehicleTagExpirationMonth; }
            set
            {
                if (_vehicleTagExpirationMonth != value)
                {
                    PublishChanged("VehicleTagExpirationMonth", _vehicleTagExpirationMonth, value);
                    ChangeTracker.RecordOriginalValue("VehicleTagExpirationMonth", _vehicleTagExpirationMonth);
                    _vehicleTagExpirationMonth = value;
                    OnPropertyChanged("VehicleTagExpirationMonth");
                }
            }
        }

        [DataMember]
        public cCase CourtCase
        {
            get { return _courtCase; }
            set
            {
                if (!ReferenceEquals(_courtCase, value))
                {
                    var previousValue = _courtCase;
                    _courtCase = value;
                    FixupCourtCase(previousValue);
                    OnNavigationPropertyChanged("CourtCase");
                }
            }
        }

        #region ChangeTracking

        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged.Invoke(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged.Invoke(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged { add { _propertyChanged += value; } remove { _propertyChanged -= value; } }
        private event PropertyChangedEventHandler _propertyChanged;

        [DataMember]
        public ObjectChangeTracker ChangeTracker
        {
            get
            {
                if (_changeTracker == null)
                {
                    _changeTracker = new ObjectChangeTracker();
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
            {
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
                }
                _changeTracker = value;
                if (_changeTracker != null)
                {
                    _changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
            }
        }

        private void HandleObjectStateChanging(object sender, ObjectStateChangingEventArgs e)
        {
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        protected bool IsDeserializing { get; private set; }

        [OnDeserializing]
        public void OnDeserializingMethod(StreamingContext context)
        {
            IsDeserializing = true;
        }

        [OnDeserialized]
        public void OnDeserializedMethod(StreamingContext context)
        {
            IsDeserializing = false;
            ChangeTracker.ChangeTrackingEnabled = true;
        }

        protected virtual void ClearNavigationProperties()
        {
            CourtCase = null;
        }

        private void FixupCourtCase(cCase previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
            if (previousValue != null && previousValue.Citations.Contains(this))
            {
                previousValue.Citations.Remove(this);
            }
            if (CourtCase != null)
            {
                if (!CourtCase.Citations.Contains(this))
                {
                    CourtCase.Citations.Add(this);
                }
                CaseID = CourtCase.CaseID;
            }
            else if (!skipKeys)
            {
                CaseID = null;
            }
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("CourtCase") && ChangeTracker.OriginalValues["CourtCase"] == (object)CourtCase)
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

        #endregion

        public string ParentTableName
        {
            get { return "tblCase"; }
            set { }
        }

        public Nullable<int> ParentTableID
        {
            get { return CaseID; }
            set { }
        }
    }
}
