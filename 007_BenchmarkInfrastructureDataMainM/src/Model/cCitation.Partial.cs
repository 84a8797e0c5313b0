/*
 * Defines the cCitation entity for the Entity Framework ObjectContext API: a stored record keyed
 * by CitationID, with one required string, CitationNumberNumeric, many nullable scalar columns,
 * and one navigation link to a cCase. Each scalar property wraps a private backing field and
 * surrounds its field write with ReportPropertyChanging and ReportPropertyChanged. That way the
 * ObjectContext change tracker and any PropertyChanging/PropertyChanged listeners hear about the
 * edit both before and after the field moves. New instances come from CreatecCitation, and
 * optional columns are filled through the properties. The related case is reached as an object
 * through CourtCase, or as a loadable EntityReference through CourtCaseReference. The attributes
 * drive serialization: DataContract with IsReference keeps object identity across the
 * citation–case link, while the CourtCase object is left out of XmlSerializer and SOAP output.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// The EdmEntityType namespace and name are the strings the ObjectContext uses to match this
    /// CLR class to the conceptual model type, so renaming the class alone does not change the
    /// mapping. IsReference = true on the DataContract makes the serializer write each object once
    /// and refer to it by id after that. A citation and its case can therefore point at each other
    /// without the serializer looping forever.
    /// </summary>
    [Serializable]
    [EdmEntityType(NamespaceName = "Benchmark.Infrastructure.Data.MainModule.Model", Name = "cCitation")]
    [DataContract(IsReference = true)]
    public class cCitation : EntityObject
    {
        /// <summary>
        /// Builds a detached citation that sets only the two members the model marks as
        /// non-nullable; every other column stays null until assigned. Both values go through the
        /// property setters, so change notifications fire on the new object. Because of the
        /// CitationID setter's equality check, passing 0 raises nothing, since 0 is already the
        /// field's default. The result is not attached to any context, so adding it to an
        /// ObjectContext before saving is up to the caller.
        /// </summary>
        public static cCitation CreatecCitation(int citationID, string citationNumberNumeric)
        {
            cCitation citation = new cCitation();
            // Neither setter reads the other field, so the order of these two assignments does not
            // affect the result.
            citation.CitationID = citationID;
            citation.CitationNumberNumeric = citationNumberNumeric;
            return citation;
        }

        /// <summary>
        /// EntityKeyProperty = true makes this the entity key the ObjectContext uses for identity
        /// resolution. Two citations with the same CitationID cannot both be tracked by one
        /// context, and attaching the second one fails.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = true, IsNullable = false)]
        [DataMember]
        public int CitationID
        {
            get { return _CitationID; }
            set
            {
                // Only a different value is reported and stored. Writing the current key again,
                // for example when a deserializer restores the same number, leaves the tracker
                // untouched. A real key change on an entity the context already tracks is refused
                // by the Entity Framework inside ReportPropertyChanging, before the field is
                // overwritten.
                if (_CitationID != value)
                {
                    // The changing notice must come before the assignment so the change tracker
                    // can capture the old value. Moving it after the write would hand the tracker
                    // the new value instead.
                    ReportPropertyChanging("CitationID");
                    // For a plain int, SetValidValue returns its argument unchanged, so no range
                    // or sign check happens here. For example, -5 is stored as -5.
                    _CitationID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CitationID");
                }
            }
        }
        /// <summary>
        /// Holds 0 until assigned. The CitationID getter returns this field directly, with no lazy
        /// lookup.
        /// </summary>
        private int _CitationID;

        /// <summary>
        /// Optional integer column in which null and 0 are different stored values. Unlike
        /// CitationID, this setter has no equality check, so assigning the number it already holds
        /// still raises both notifications. The same is true of every nullable property below.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CaseID
        {
            get { return _CaseID; }
            set
            {
                // Notifications go out by property name, so the string must match the property
                // name exactly. A typo would be reported as a change to a member the change
                // tracker does not know.
                ReportPropertyChanging("CaseID");
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
            }
        }
        /// <summary>
        /// Starts as null, so a citation made by CreatecCitation has no CaseID until one is
        /// assigned. Setting it does not touch CourtCase or CourtCaseReference anywhere in this
        /// class.
        /// </summary>
        private int? _CaseID;

        /// <summary>
        /// Optional integer column, stored as given. The setter does not look it up in any other
        /// table or entity.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CaseDocketID
        {
            get { return _CaseDocketID; }
            set
            {
                ReportPropertyChanging("CaseDocketID");
                _CaseDocketID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseDocketID");
            }
        }
        private int? _CaseDocketID;

        /// <summary>
        /// TemplateID and TemplateHighlightID below are separate columns; assigning one never
        /// changes the other.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? TemplateID
        {
            get { return _TemplateID; }
            set
            {
                ReportPropertyChanging("TemplateID");
                _TemplateID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TemplateID");
            }
        }
        private int? _TemplateID;

        /// <summary>
        /// Independent of TemplateID, so a highlight id can be stored while TemplateID is null.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? TemplateHighlightID
        {
            get { return _TemplateHighlightID; }
            set
            {
                ReportPropertyChanging("TemplateHighlightID");
                _TemplateHighlightID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TemplateHighlightID");
            }
        }
        private int? _TemplateHighlightID;

        /// <summary>
        /// Optional text column. Empty strings and whitespace pass through unchanged, because the
        /// setter does no trimming or normalising.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string CitationNumber
        {
            get { return _CitationNumber; }
            set
            {
                ReportPropertyChanging("CitationNumber");
                // The second argument to SetValidValue marks the value as nullable, which lets
                // null through. With false, a null would raise a ConstraintException before the
                // field changed. Every string setter in this class passes true.
                _CitationNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CitationNumber");
            }
        }
        private string _CitationNumber;

        /// <summary>
        /// Kept as a string, so setting it does not check it against CitationNumber, and changing
        /// CitationNumber does not recompute it.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string CheckDigit
        {
            get { return _CheckDigit; }
            set
            {
                ReportPropertyChanging("CheckDigit");
                _CheckDigit = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CheckDigit");
            }
        }
        private string _CheckDigit;

        /// <summary>
        /// Optional integer column, stored exactly as assigned, with no lookup against any
        /// jurisdiction data.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? JurisdictionID
        {
            get { return _JurisdictionID; }
            set
            {
                ReportPropertyChanging("JurisdictionID");
                _JurisdictionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JurisdictionID");
            }
        }
        private int? _JurisdictionID;

        /// <summary>
        /// Free text with no casing rule: "Tampa" and "TAMPA" are stored as two different values.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string ViolationCityName
        {
            get { return _ViolationCityName; }
            set
            {
                ReportPropertyChanging("ViolationCityName");
                _ViolationCityName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ViolationCityName");
            }
        }
        private string _ViolationCityName;

        /// <summary>
        /// Optional integer column, independent of JurisdictionID and of OfficerID.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? AgencyID
        {
            get { return _AgencyID; }
            set
            {
                ReportPropertyChanging("AgencyID");
                _AgencyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AgencyID");
            }
        }
        private int? _AgencyID;

        /// <summary>
        /// The DateTime? value is stored as given, including its Kind and any time-of-day part.
        /// ViolationTime further down is a separate column and is not merged with this one.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? ViolationDate
        {
            get { return _ViolationDate; }
            set
            {
                ReportPropertyChanging("ViolationDate");
                _ViolationDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationDate");
            }
        }
        private DateTime? _ViolationDate;

        /// <summary>
        /// Three-state flag: null means nothing was recorded, which differs from an explicit false.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? CommercialVehicle
        {
            get { return _CommercialVehicle; }
            set
            {
                ReportPropertyChanging("CommercialVehicle");
                _CommercialVehicle = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CommercialVehicle");
            }
        }
        private bool? _CommercialVehicle;

        /// <summary>
        /// Any int is stored unchanged. For example, 0 and 99999 are both accepted by this setter.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? VehicleYear
        {
            get { return _VehicleYear; }
            set
            {
                ReportPropertyChanging("VehicleYear");
                _VehicleYear = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VehicleYear");
            }
        }
        private int? _VehicleYear;

        /// <summary>
        /// VehicleMake, VehicleStyle, VehicleColor and VehicleModel further down are each
        /// independent free-text columns.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleMake
        {
            get { return _VehicleMake; }
            set
            {
                ReportPropertyChanging("VehicleMake");
                _VehicleMake = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleMake");
            }
        }
        private string _VehicleMake;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleStyle
        {
            get { return _VehicleStyle; }
            set
            {
                ReportPropertyChanging("VehicleStyle");
                _VehicleStyle = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleStyle");
            }
        }
        private string _VehicleStyle;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleColor
        {
            get { return _VehicleColor; }
            set
            {
                ReportPropertyChanging("VehicleColor");
                _VehicleColor = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleColor");
            }
        }
        private string _VehicleColor;

        /// <summary>
        /// Three-state flag, set on its own; it does not depend on CommercialVehicle.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? HazardousMaterials
        {
            get { return _HazardousMaterials; }
            set
            {
                ReportPropertyChanging("HazardousMaterials");
                _HazardousMaterials = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HazardousMaterials");
            }
        }
        private bool? _HazardousMaterials;

        /// <summary>
        /// Held as a string, so leading zeros such as "007ABC" are kept exactly.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleTagNumber
        {
            get { return _VehicleTagNumber; }
            set
            {
                ReportPropertyChanging("VehicleTagNumber");
                _VehicleTagNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleTagNumber");
            }
        }
        private string _VehicleTagNumber;

        /// <summary>
        /// Separate from VehicleTagNumber; setting one leaves the other as it was.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleTrailerTagNumber
        {
            get { return _VehicleTrailerTagNumber; }
            set
            {
                ReportPropertyChanging("VehicleTrailerTagNumber");
                _VehicleTrailerTagNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleTrailerTagNumber");
            }
        }
        private string _VehicleTrailerTagNumber;

        /// <summary>
        /// Free text with no check against a list of allowed values.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleState
        {
            get { return _VehicleState; }
            set
            {
                ReportPropertyChanging("VehicleState");
                _VehicleState = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleState");
            }
        }
        private string _VehicleState;

        /// <summary>
        /// Pairs with VehicleTagExpirationMonth near the end of the class. The two are stored as
        /// separate integers, and no combined date is built here.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? VehicleTagExpirationYear
        {
            get { return _VehicleTagExpirationYear; }
            set
            {
                ReportPropertyChanging("VehicleTagExpirationYear");
                _VehicleTagExpirationYear = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VehicleTagExpirationYear");
            }
        }
        private int? _VehicleTagExpirationYear;

        /// <summary>
        /// Three-state flag; null, false and true are all stored as distinct values.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? CompanionCitation
        {
            get { return _CompanionCitation; }
            set
            {
                ReportPropertyChanging("CompanionCitation");
                _CompanionCitation = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CompanionCitation");
            }
        }
        private bool? _CompanionCitation;

        /// <summary>
        /// Free text, stored without parsing. The GPSLatitude and GPSLongitude columns are not
        /// derived from it.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string ViolationLocation
        {
            get { return _ViolationLocation; }
            set
            {
                ReportPropertyChanging("ViolationLocation");
                _ViolationLocation = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ViolationLocation");
            }
        }
        private string _ViolationLocation;

        /// <summary>
        /// DistanceFeet and DistanceMiles are two independent integers, and neither setter converts
        /// the other. For example, 5280 here and 1 in DistanceMiles are kept as two separate
        /// figures.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? DistanceFeet
        {
            get { return _DistanceFeet; }
            set
            {
                ReportPropertyChanging("DistanceFeet");
                _DistanceFeet = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DistanceFeet");
            }
        }
        private int? _DistanceFeet;

        /// <summary>
        /// Stored as given; setting it does not clear or rescale DistanceFeet.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? DistanceMiles
        {
            get { return _DistanceMiles; }
            set
            {
                ReportPropertyChanging("DistanceMiles");
                _DistanceMiles = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DistanceMiles");
            }
        }
        private int? _DistanceMiles;

        /// <summary>
        /// DirectionN, DirectionS, DirectionE and DirectionW are four separate flags, and no setter
        /// clears the others. Setting DirectionN and DirectionE both to true leaves both true.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DirectionN
        {
            get { return _DirectionN; }
            set
            {
                ReportPropertyChanging("DirectionN");
                _DirectionN = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DirectionN");
            }
        }
        private bool? _DirectionN;

        /// <summary>
        /// Independent of DirectionN; both can be true at once.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DirectionS
        {
            get { return _DirectionS; }
            set
            {
                ReportPropertyChanging("DirectionS");
                _DirectionS = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DirectionS");
            }
        }
        private bool? _DirectionS;

        /// <summary>
        /// Independent of DirectionW; each keeps whatever it was last set to.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DirectionE
        {
            get { return _DirectionE; }
            set
            {
                ReportPropertyChanging("DirectionE");
                _DirectionE = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DirectionE");
            }
        }
        private bool? _DirectionE;

        /// <summary>
        /// Last of the four direction flags; like the others, null here means unset.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DirectionW
        {
            get { return _DirectionW; }
            set
            {
                ReportPropertyChanging("DirectionW");
                _DirectionW = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DirectionW");
            }
        }
        private bool? _DirectionW;

        /// <summary>
        /// Optional integer column, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? OfNode
        {
            get { return _OfNode; }
            set
            {
                ReportPropertyChanging("OfNode");
                _OfNode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OfNode");
            }
        }
        private int? _OfNode;

        /// <summary>
        /// ActualSpeed and PostedSpeed are stored as two numbers, and no difference is computed
        /// here. With 70 and 55, the excess of 15 has to be worked out by whoever reads them.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? ActualSpeed
        {
            get { return _ActualSpeed; }
            set
            {
                ReportPropertyChanging("ActualSpeed");
                _ActualSpeed = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActualSpeed");
            }
        }
        private int? _ActualSpeed;

        /// <summary>
        /// Accepts any int, including values above ActualSpeed or 0.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? PostedSpeed
        {
            get { return _PostedSpeed; }
            set
            {
                ReportPropertyChanging("PostedSpeed");
                _PostedSpeed = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PostedSpeed");
            }
        }
        private int? _PostedSpeed;

        /// <summary>
        /// Free text, not checked against any list of road types.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string RoadType
        {
            get { return _RoadType; }
            set
            {
                ReportPropertyChanging("RoadType");
                _RoadType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RoadType");
            }
        }
        private string _RoadType;

        /// <summary>
        /// The ViolationX flags that follow are independent three-state columns. Setting one never
        /// sets or clears another, so any combination can be saved.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationCarelessDriving
        {
            get { return _ViolationCarelessDriving; }
            set
            {
                ReportPropertyChanging("ViolationCarelessDriving");
                _ViolationCarelessDriving = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationCarelessDriving");
            }
        }
        private bool? _ViolationCarelessDriving;

        /// <summary>
        /// Same three-state pattern as ViolationCarelessDriving.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationDevice
        {
            get { return _ViolationDevice; }
            set
            {
                ReportPropertyChanging("ViolationDevice");
                _ViolationDevice = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationDevice");
            }
        }
        private bool? _ViolationDevice;

        /// <summary>
        /// Three-state flag that stands alone; it is not tied to ViolationLane or ViolationPassing.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationROW
        {
            get { return _ViolationROW; }
            set
            {
                ReportPropertyChanging("ViolationROW");
                _ViolationROW = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationROW");
            }
        }
        private bool? _ViolationROW;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationLane
        {
            get { return _ViolationLane; }
            set
            {
                ReportPropertyChanging("ViolationLane");
                _ViolationLane = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationLane");
            }
        }
        private bool? _ViolationLane;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationPassing
        {
            get { return _ViolationPassing; }
            set
            {
                ReportPropertyChanging("ViolationPassing");
                _ViolationPassing = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationPassing");
            }
        }
        private bool? _ViolationPassing;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationChildRestraint
        {
            get { return _ViolationChildRestraint; }
            set
            {
                ReportPropertyChanging("ViolationChildRestraint");
                _ViolationChildRestraint = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationChildRestraint");
            }
        }
        private bool? _ViolationChildRestraint;

        /// <summary>
        /// Independent of AlcoholLevel: a level can be stored while this flag is null or false.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationDUI
        {
            get { return _ViolationDUI; }
            set
            {
                ReportPropertyChanging("ViolationDUI");
                _ViolationDUI = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationDUI");
            }
        }
        private bool? _ViolationDUI;

        /// <summary>
        /// A decimal keeps the digits exact, so 0.08 is stored without binary rounding. The setter
        /// applies no range check, so negative values are accepted.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? AlcoholLevel
        {
            get { return _AlcoholLevel; }
            set
            {
                ReportPropertyChanging("AlcoholLevel");
                _AlcoholLevel = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AlcoholLevel");
            }
        }
        private decimal? _AlcoholLevel;

        /// <summary>
        /// A separate decimal column; it is not added to or compared with AlcoholLevel here.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? AdditionalAlcoholLevel
        {
            get { return _AdditionalAlcoholLevel; }
            set
            {
                ReportPropertyChanging("AdditionalAlcoholLevel");
                _AdditionalAlcoholLevel = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AdditionalAlcoholLevel");
            }
        }
        private decimal? _AdditionalAlcoholLevel;

        /// <summary>
        /// ViolationSeatbelt, ViolationChildRestraint and ViolationEquipment can each be true at
        /// the same time.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationSeatbelt
        {
            get { return _ViolationSeatbelt; }
            set
            {
                ReportPropertyChanging("ViolationSeatbelt");
                _ViolationSeatbelt = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationSeatbelt");
            }
        }
        private bool? _ViolationSeatbelt;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationEquipment
        {
            get { return _ViolationEquipment; }
            set
            {
                ReportPropertyChanging("ViolationEquipment");
                _ViolationEquipment = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationEquipment");
            }
        }
        private bool? _ViolationEquipment;

        /// <summary>
        /// ViolationTagExpired and the Less and More variants below are three separate flags, and
        /// nothing here keeps at most one of them true.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationTagExpired
        {
            get { return _ViolationTagExpired; }
            set
            {
                ReportPropertyChanging("ViolationTagExpired");
                _ViolationTagExpired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationTagExpired");
            }
        }
        private bool? _ViolationTagExpired;

        /// <summary>
        /// Setting this to true leaves ViolationTagExpired and ViolationTagExpiredMore unchanged.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationTagExpiredLess
        {
            get { return _ViolationTagExpiredLess; }
            set
            {
                ReportPropertyChanging("ViolationTagExpiredLess");
                _ViolationTagExpiredLess = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationTagExpiredLess");
            }
        }
        private bool? _ViolationTagExpiredLess;

        /// <summary>
        /// Stands alone, like its two sibling tag flags.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationTagExpiredMore
        {
            get { return _ViolationTagExpiredMore; }
            set
            {
                ReportPropertyChanging("ViolationTagExpiredMore");
                _ViolationTagExpiredMore = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationTagExpiredMore");
            }
        }
        private bool? _ViolationTagExpiredMore;

        /// <summary>
        /// Three-state flag, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationInsurance
        {
            get { return _ViolationInsurance; }
            set
            {
                ReportPropertyChanging("ViolationInsurance");
                _ViolationInsurance = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationInsurance");
            }
        }
        private bool? _ViolationInsurance;

        /// <summary>
        /// As with the tag flags, ViolationDLExpired, ViolationDLExpiredLess and
        /// ViolationDLExpiredMore are written independently of each other.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationDLExpired
        {
            get { return _ViolationDLExpired; }
            set
            {
                ReportPropertyChanging("ViolationDLExpired");
                _ViolationDLExpired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationDLExpired");
            }
        }
        private bool? _ViolationDLExpired;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationDLExpiredLess
        {
            get { return _ViolationDLExpiredLess; }
            set
            {
                ReportPropertyChanging("ViolationDLExpiredLess");
                _ViolationDLExpiredLess = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationDLExpiredLess");
            }
        }
        private bool? _ViolationDLExpiredLess;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationDLExpiredMore
        {
            get { return _ViolationDLExpiredMore; }
            set
            {
                ReportPropertyChanging("ViolationDLExpiredMore");
                _ViolationDLExpiredMore = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationDLExpiredMore");
            }
        }
        private bool? _ViolationDLExpiredMore;

        /// <summary>
        /// Independent of the DL expiry flags, so ViolationNoDL and ViolationDLExpired may both be
        /// true.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationNoDL
        {
            get { return _ViolationNoDL; }
            set
            {
                ReportPropertyChanging("ViolationNoDL");
                _ViolationNoDL = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationNoDL");
            }
        }
        private bool? _ViolationNoDL;

        /// <summary>
        /// Three-state flag, set on its own.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ViolationSuspendedDL
        {
            get { return _ViolationSuspendedDL; }
            set
            {
                ReportPropertyChanging("ViolationSuspendedDL");
                _ViolationSuspendedDL = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationSuspendedDL");
            }
        }
        private bool? _ViolationSuspendedDL;

        /// <summary>
        /// Free text. The setter does not check any length limit the mapped column may have.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string OtherComments
        {
            get { return _OtherComments; }
            set
            {
                ReportPropertyChanging("OtherComments");
                _OtherComments = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OtherComments");
            }
        }
        private string _OtherComments;

        /// <summary>
        /// Optional three-state flag, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? FLDLEdit
        {
            get { return _FLDLEdit; }
            set
            {
                ReportPropertyChanging("FLDLEdit");
                _FLDLEdit = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FLDLEdit");
            }
        }
        private bool? _FLDLEdit;

        /// <summary>
        /// Optional integer column, stored without any lookup.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? StatuteID
        {
            get { return _StatuteID; }
            set
            {
                ReportPropertyChanging("StatuteID");
                _StatuteID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StatuteID");
            }
        }
        private int? _StatuteID;

        /// <summary>
        /// Crash, PropertyDamage and the injury flags below are separate columns; none is derived
        /// from another.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? Crash
        {
            get { return _Crash; }
            set
            {
                ReportPropertyChanging("Crash");
                _Crash = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Crash");
            }
        }
        private bool? _Crash;

        /// <summary>
        /// Independent of PropertyDamageAmount. A non-null amount can sit beside a false or null
        /// flag.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? PropertyDamage
        {
            get { return _PropertyDamage; }
            set
            {
                ReportPropertyChanging("PropertyDamage");
                _PropertyDamage = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PropertyDamage");
            }
        }
        private bool? _PropertyDamage;

        /// <summary>
        /// A decimal keeps currency-style values exact; 1250.50 is stored as written. No minimum or
        /// maximum is checked.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? PropertyDamageAmount
        {
            get { return _PropertyDamageAmount; }
            set
            {
                ReportPropertyChanging("PropertyDamageAmount");
                _PropertyDamageAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PropertyDamageAmount");
            }
        }
        private decimal? _PropertyDamageAmount;

        /// <summary>
        /// Injury, SeriousInjury and FatalInjury can all be true together, because no setter
        /// adjusts the others.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? Injury
        {
            get { return _Injury; }
            set
            {
                ReportPropertyChanging("Injury");
                _Injury = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Injury");
            }
        }
        private bool? _Injury;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? SeriousInjury
        {
            get { return _SeriousInjury; }
            set
            {
                ReportPropertyChanging("SeriousInjury");
                _SeriousInjury = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SeriousInjury");
            }
        }
        private bool? _SeriousInjury;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? FatalInjury
        {
            get { return _FatalInjury; }
            set
            {
                ReportPropertyChanging("FatalInjury");
                _FatalInjury = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FatalInjury");
            }
        }
        private bool? _FatalInjury;

        /// <summary>
        /// Declared as short?, so assigning an int variable needs an explicit cast, and only values
        /// from -32768 to 32767 fit.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public short? MethodOfArrest
        {
            get { return _MethodOfArrest; }
            set
            {
                ReportPropertyChanging("MethodOfArrest");
                _MethodOfArrest = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MethodOfArrest");
            }
        }
        private short? _MethodOfArrest;

        /// <summary>
        /// The criminal and infraction court-appearance flags are separate columns, and both may be
        /// true.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? CriminalCourtAppearanceRequired
        {
            get { return _CriminalCourtAppearanceRequired; }
            set
            {
                ReportPropertyChanging("CriminalCourtAppearanceRequired");
                _CriminalCourtAppearanceRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CriminalCourtAppearanceRequired");
            }
        }
        private bool? _CriminalCourtAppearanceRequired;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? InfractionCourtAppearanceRequired
        {
            get { return _InfractionCourtAppearanceRequired; }
            set
            {
                ReportPropertyChanging("InfractionCourtAppearanceRequired");
                _InfractionCourtAppearanceRequired = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("InfractionCourtAppearanceRequired");
            }
        }
        private bool? _InfractionCourtAppearanceRequired;

        /// <summary>
        /// DateTime? stored unchanged. No comparison with ViolationDate is made when it is set.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? CourtDate
        {
            get { return _CourtDate; }
            set
            {
                ReportPropertyChanging("CourtDate");
                _CourtDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtDate");
            }
        }
        private DateTime? _CourtDate;

        /// <summary>
        /// Free text, not linked to OfficerID or to any other entity.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string ArrestDeliveredTo
        {
            get { return _ArrestDeliveredTo; }
            set
            {
                ReportPropertyChanging("ArrestDeliveredTo");
                _ArrestDeliveredTo = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ArrestDeliveredTo");
            }
        }
        private string _ArrestDeliveredTo;

        /// <summary>
        /// Stored independently of ArrestDeliveredTo; either one can be null while the other has a
        /// value.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? ArrestDeliveredDate
        {
            get { return _ArrestDeliveredDate; }
            set
            {
                ReportPropertyChanging("ArrestDeliveredDate");
                _ArrestDeliveredDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ArrestDeliveredDate");
            }
        }
        private DateTime? _ArrestDeliveredDate;

        /// <summary>
        /// Optional integer column. OfficerInformation below is kept separately and is not filled
        /// in from this id.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? OfficerID
        {
            get { return _OfficerID; }
            set
            {
                ReportPropertyChanging("OfficerID");
                _OfficerID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OfficerID");
            }
        }
        private int? _OfficerID;

        /// <summary>
        /// The DUI fields from here on are independent columns. Setting a flag to false does not
        /// clear the related reason text.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DUIRefused
        {
            get { return _DUIRefused; }
            set
            {
                ReportPropertyChanging("DUIRefused");
                _DUIRefused = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DUIRefused");
            }
        }
        private bool? _DUIRefused;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DUILicenseSurrendered
        {
            get { return _DUILicenseSurrendered; }
            set
            {
                ReportPropertyChanging("DUILicenseSurrendered");
                _DUILicenseSurrendered = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DUILicenseSurrendered");
            }
        }
        private bool? _DUILicenseSurrendered;

        /// <summary>
        /// Free-text reason, stored whatever DUILicenseSurrendered holds.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string DUILicenseNotSurrenderedReason
        {
            get { return _DUILicenseNotSurrenderedReason; }
            set
            {
                ReportPropertyChanging("DUILicenseNotSurrenderedReason");
                _DUILicenseNotSurrenderedReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DUILicenseNotSurrenderedReason");
            }
        }
        private string _DUILicenseNotSurrenderedReason;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DUITemporaryPermitEligible
        {
            get { return _DUITemporaryPermitEligible; }
            set
            {
                ReportPropertyChanging("DUITemporaryPermitEligible");
                _DUITemporaryPermitEligible = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DUITemporaryPermitEligible");
            }
        }
        private bool? _DUITemporaryPermitEligible;

        /// <summary>
        /// Free-text reason, independent of DUITemporaryPermitEligible.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string DUITemporaryPermitNotEligibleReason
        {
            get { return _DUITemporaryPermitNotEligibleReason; }
            set
            {
                ReportPropertyChanging("DUITemporaryPermitNotEligibleReason");
                _DUITemporaryPermitNotEligibleReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DUITemporaryPermitNotEligibleReason");
            }
        }
        private string _DUITemporaryPermitNotEligibleReason;

        /// <summary>
        /// Free text, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string DUIBAROffice
        {
            get { return _DUIBAROffice; }
            set
            {
                ReportPropertyChanging("DUIBAROffice");
                _DUIBAROffice = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DUIBAROffice");
            }
        }
        private string _DUIBAROffice;

        /// <summary>
        /// Three-state flag with no dependency on the violation flags.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? AggressiveDriver
        {
            get { return _AggressiveDriver; }
            set
            {
                ReportPropertyChanging("AggressiveDriver");
                _AggressiveDriver = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AggressiveDriver");
            }
        }
        private bool? _AggressiveDriver;

        /// <summary>
        /// Independent of CriminalCourtAppearanceRequired; the two are set separately.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? CriminalIndicator
        {
            get { return _CriminalIndicator; }
            set
            {
                ReportPropertyChanging("CriminalIndicator");
                _CriminalIndicator = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CriminalIndicator");
            }
        }
        private bool? _CriminalIndicator;

        /// <summary>
        /// Decimal column kept exact. It is not computed from PostedSpeed, ActualSpeed or any
        /// violation flag.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public decimal? FineAmount
        {
            get { return _FineAmount; }
            set
            {
                ReportPropertyChanging("FineAmount");
                _FineAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FineAmount");
            }
        }
        private decimal? _FineAmount;

        /// <summary>
        /// Free text stored beside OfficerID; changing one does not change the other.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string OfficerInformation
        {
            get { return _OfficerInformation; }
            set
            {
                ReportPropertyChanging("OfficerInformation");
                _OfficerInformation = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OfficerInformation");
            }
        }
        private string _OfficerInformation;

        /// <summary>
        /// Any string is accepted, including values outside whatever set the rest of the program
        /// uses. No list of statuses is checked here.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string Status
        {
            get { return _Status; }
            set
            {
                ReportPropertyChanging("Status");
                _Status = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Status");
            }
        }
        private string _Status;

        /// <summary>
        /// DocumentID, BatchID and FHPID are independent optional integer columns.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? DocumentID
        {
            get { return _DocumentID; }
            set
            {
                ReportPropertyChanging("DocumentID");
                _DocumentID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocumentID");
            }
        }
        private int? _DocumentID;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? BatchID
        {
            get { return _BatchID; }
            set
            {
                ReportPropertyChanging("BatchID");
                _BatchID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BatchID");
            }
        }
        private int? _BatchID;

        /// <summary>
        /// Optional integer column, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? FHPID
        {
            get { return _FHPID; }
            set
            {
                ReportPropertyChanging("FHPID");
                _FHPID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FHPID");
            }
        }
        private int? _FHPID;

        /// <summary>
        /// CompleteDate and CompleteByUserID are set separately, and nothing here requires both to
        /// be present together.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? CompleteDate
        {
            get { return _CompleteDate; }
            set
            {
                ReportPropertyChanging("CompleteDate");
                _CompleteDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CompleteDate");
            }
        }
        private DateTime? _CompleteDate;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CompleteByUserID
        {
            get { return _CompleteByUserID; }
            set
            {
                ReportPropertyChanging("CompleteByUserID");
                _CompleteByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CompleteByUserID");
            }
        }
        private int? _CompleteByUserID;

        /// <summary>
        /// CheckOutDate and CheckOutByUserID follow the same rule: each setter writes only its own
        /// field.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? CheckOutDate
        {
            get { return _CheckOutDate; }
            set
            {
                ReportPropertyChanging("CheckOutDate");
                _CheckOutDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CheckOutDate");
            }
        }
        private DateTime? _CheckOutDate;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CheckOutByUserID
        {
            get { return _CheckOutByUserID; }
            set
            {
                ReportPropertyChanging("CheckOutByUserID");
                _CheckOutByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CheckOutByUserID");
            }
        }
        private int? _CheckOutByUserID;

        /// <summary>
        /// Optional integer column, stored without lookup.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? TCATSLastID
        {
            get { return _TCATSLastID; }
            set
            {
                ReportPropertyChanging("TCATSLastID");
                _TCATSLastID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TCATSLastID");
            }
        }
        private int? _TCATSLastID;

        /// <summary>
        /// Text column that is not parsed. TCATSHasErrors is not derived from it, so an empty
        /// string here can sit beside a true flag.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string TCATSErrors
        {
            get { return _TCATSErrors; }
            set
            {
                ReportPropertyChanging("TCATSErrors");
                _TCATSErrors = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TCATSErrors");
            }
        }
        private string _TCATSErrors;

        /// <summary>
        /// Set on its own; assigning TCATSErrors does not update this flag.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? TCATSHasErrors
        {
            get { return _TCATSHasErrors; }
            set
            {
                ReportPropertyChanging("TCATSHasErrors");
                _TCATSHasErrors = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TCATSHasErrors");
            }
        }
        private bool? _TCATSHasErrors;

        /// <summary>
        /// Declared as short?, so values outside -32768 to 32767 cannot be stored, and an int needs
        /// an explicit cast.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public short? TCATSFlag
        {
            get { return _TCATSFlag; }
            set
            {
                ReportPropertyChanging("TCATSFlag");
                _TCATSFlag = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TCATSFlag");
            }
        }
        private short? _TCATSFlag;

        /// <summary>
        /// A separate short? column, independent of TCATSFlag.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public short? TCATSDisposition
        {
            get { return _TCATSDisposition; }
            set
            {
                ReportPropertyChanging("TCATSDisposition");
                _TCATSDisposition = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TCATSDisposition");
            }
        }
        private short? _TCATSDisposition;

        /// <summary>
        /// Three-state flag, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? SendToTCATS
        {
            get { return _SendToTCATS; }
            set
            {
                ReportPropertyChanging("SendToTCATS");
                _SendToTCATS = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SendToTCATS");
            }
        }
        private bool? _SendToTCATS;

        /// <summary>
        /// Kept as an opaque string. The setter does not parse it or fill any other property from
        /// it.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string CitationServiceRawData
        {
            get { return _CitationServiceRawData; }
            set
            {
                ReportPropertyChanging("CitationServiceRawData");
                _CitationServiceRawData = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CitationServiceRawData");
            }
        }
        private string _CitationServiceRawData;

        /// <summary>
        /// Independent of SkipReason; a reason can be stored while this flag is false.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ECitationSkip
        {
            get { return _ECitationSkip; }
            set
            {
                ReportPropertyChanging("ECitationSkip");
                _ECitationSkip = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ECitationSkip");
            }
        }
        private bool? _ECitationSkip;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string SkipReason
        {
            get { return _SkipReason; }
            set
            {
                ReportPropertyChanging("SkipReason");
                _SkipReason = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SkipReason");
            }
        }
        private string _SkipReason;

        /// <summary>
        /// Held as a string, so leading zeros are kept; "0042" stays "0042" rather than becoming
        /// 42.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string ParkingMeterNumber
        {
            get { return _ParkingMeterNumber; }
            set
            {
                ReportPropertyChanging("ParkingMeterNumber");
                _ParkingMeterNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ParkingMeterNumber");
            }
        }
        private string _ParkingMeterNumber;

        /// <summary>
        /// CreateByUserID, CreateDate, ModifyByUserID and ModifyDate are plain columns. Nothing in
        /// this class stamps them, so editing another property leaves ModifyDate as it was.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? CreateByUserID
        {
            get { return _CreateByUserID; }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private int? _CreateByUserID;

        /// <summary>
        /// DateTime? stored as given, with no default of the current time.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? CreateDate
        {
            get { return _CreateDate; }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private DateTime? _CreateDate;

        /// <summary>
        /// Must be assigned by the caller; setting other properties does not fill it in.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? ModifyByUserID
        {
            get { return _ModifyByUserID; }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private int? _ModifyByUserID;

        /// <summary>
        /// Not refreshed automatically when the entity changes.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? ModifyDate
        {
            get { return _ModifyDate; }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private DateTime? _ModifyDate;

        /// <summary>
        /// Any int is accepted; it is not checked against VehicleTagExpirationYear or any current
        /// year.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? LicenseExpirationYear
        {
            get { return _LicenseExpirationYear; }
            set
            {
                ReportPropertyChanging("LicenseExpirationYear");
                _LicenseExpirationYear = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LicenseExpirationYear");
            }
        }
        private int? _LicenseExpirationYear;

        /// <summary>
        /// DateTime? stored unchanged.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? DispositionSentDate
        {
            get { return _DispositionSentDate; }
            set
            {
                ReportPropertyChanging("DispositionSentDate");
                _DispositionSentDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DispositionSentDate");
            }
        }
        private DateTime? _DispositionSentDate;

        /// <summary>
        /// Motorcycle and SixteenPassengerVehicle are independent of CommercialVehicle and of each
        /// other.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? Motorcycle
        {
            get { return _Motorcycle; }
            set
            {
                ReportPropertyChanging("Motorcycle");
                _Motorcycle = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Motorcycle");
            }
        }
        private bool? _Motorcycle;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? SixteenPassengerVehicle
        {
            get { return _SixteenPassengerVehicle; }
            set
            {
                ReportPropertyChanging("SixteenPassengerVehicle");
                _SixteenPassengerVehicle = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SixteenPassengerVehicle");
            }
        }
        private bool? _SixteenPassengerVehicle;

        /// <summary>
        /// Three-state flag, set on its own.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? OfficerReExam
        {
            get { return _OfficerReExam; }
            set
            {
                ReportPropertyChanging("OfficerReExam");
                _OfficerReExam = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OfficerReExam");
            }
        }
        private bool? _OfficerReExam;

        /// <summary>
        /// Stored independently of ViolationDUI.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DUIPassengerUnder18
        {
            get { return _DUIPassengerUnder18; }
            set
            {
                ReportPropertyChanging("DUIPassengerUnder18");
                _DUIPassengerUnder18 = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DUIPassengerUnder18");
            }
        }
        private bool? _DUIPassengerUnder18;

        /// <summary>
        /// Kept as text, not a number, so "27.95" and "27.950" are two different stored values. No
        /// range check is applied.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string GPSLatitude
        {
            get { return _GPSLatitude; }
            set
            {
                ReportPropertyChanging("GPSLatitude");
                _GPSLatitude = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("GPSLatitude");
            }
        }
        private string _GPSLatitude;

        /// <summary>
        /// Like GPSLatitude, stored as an unparsed string with no link to the latitude value.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string GPSLongitude
        {
            get { return _GPSLongitude; }
            set
            {
                ReportPropertyChanging("GPSLongitude");
                _GPSLongitude = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("GPSLongitude");
            }
        }
        private string _GPSLongitude;

        /// <summary>
        /// Free text, not tied to ActualSpeed.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string SpeedMeasuringDevice
        {
            get { return _SpeedMeasuringDevice; }
            set
            {
                ReportPropertyChanging("SpeedMeasuringDevice");
                _SpeedMeasuringDevice = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SpeedMeasuringDevice");
            }
        }
        private string _SpeedMeasuringDevice;

        /// <summary>
        /// Three-state flag, stored as given.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? DLSeized
        {
            get { return _DLSeized; }
            set
            {
                ReportPropertyChanging("DLSeized");
                _DLSeized = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DLSeized");
            }
        }
        private bool? _DLSeized;

        /// <summary>
        /// Three-state flag, independent of ArrestDeliveredDate.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? OfficerDeliveryVerification
        {
            get { return _OfficerDeliveryVerification; }
            set
            {
                ReportPropertyChanging("OfficerDeliveryVerification");
                _OfficerDeliveryVerification = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OfficerDeliveryVerification");
            }
        }
        private bool? _OfficerDeliveryVerification;

        /// <summary>
        /// A separate DateTime? from ViolationDate. Both keep their full values, and no merged
        /// timestamp is produced here.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public DateTime? ViolationTime
        {
            get { return _ViolationTime; }
            set
            {
                ReportPropertyChanging("ViolationTime");
                _ViolationTime = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ViolationTime");
            }
        }
        private DateTime? _ViolationTime;

        /// <summary>
        /// ConstructionZone, SchoolZone and WorkersPresent are each stored independently.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? ConstructionZone
        {
            get { return _ConstructionZone; }
            set
            {
                ReportPropertyChanging("ConstructionZone");
                _ConstructionZone = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ConstructionZone");
            }
        }
        private bool? _ConstructionZone;

        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? SchoolZone
        {
            get { return _SchoolZone; }
            set
            {
                ReportPropertyChanging("SchoolZone");
                _SchoolZone = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SchoolZone");
            }
        }
        private bool? _SchoolZone;

        /// <summary>
        /// Free text, independent of VehicleMake.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string VehicleModel
        {
            get { return _VehicleModel; }
            set
            {
                ReportPropertyChanging("VehicleModel");
                _VehicleModel = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("VehicleModel");
            }
        }
        private string _VehicleModel;

        /// <summary>
        /// Second officer id, kept apart from OfficerID. Neither setter copies into the other.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? Officer2ID
        {
            get { return _Officer2ID; }
            set
            {
                ReportPropertyChanging("Officer2ID");
                _Officer2ID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Officer2ID");
            }
        }
        private int? _Officer2ID;

        /// <summary>
        /// Free text beside Officer2ID, set separately.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public string Officer2Information
        {
            get { return _Officer2Information; }
            set
            {
                ReportPropertyChanging("Officer2Information");
                _Officer2Information = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Officer2Information");
            }
        }
        private string _Officer2Information;

        /// <summary>
        /// Independent of ConstructionZone, so it may be true while ConstructionZone is null.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public bool? WorkersPresent
        {
            get { return _WorkersPresent; }
            set
            {
                ReportPropertyChanging("WorkersPresent");
                _WorkersPresent = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WorkersPresent");
            }
        }
        private bool? _WorkersPresent;

        /// <summary>
        /// Marked non-nullable in the model, which is why CreatecCitation takes it as a parameter.
        /// Held as a string, so "00123" keeps its leading zeros where an int would drop them.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = false)]
        [DataMember]
        public string CitationNumberNumeric
        {
            get { return _CitationNumberNumeric; }
            set
            {
                ReportPropertyChanging("CitationNumberNumeric");
                _CitationNumberNumeric = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CitationNumberNumeric");
            }
        }
        private string _CitationNumberNumeric;

        /// <summary>
        /// Any int is stored, for example 0 or 13. It is kept apart from VehicleTagExpirationYear.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [DataMember]
        public int? VehicleTagExpirationMonth
        {
            get { return _VehicleTagExpirationMonth; }
            set
            {
                ReportPropertyChanging("VehicleTagExpirationMonth");
                _VehicleTagExpirationMonth = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VehicleTagExpirationMonth");
            }
        }
        private int? _VehicleTagExpirationMonth;

        /// <summary>
        /// XmlIgnore and SoapIgnore keep the related case out of XmlSerializer and SOAP output,
        /// while DataMember still includes it in DataContract serialization. The relationship name
        /// and the role name "cCase" must match the model's association exactly.
        /// </summary>
        [XmlIgnore]
        [SoapIgnore]
        [DataMember]
        [EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCitation_tblCase", "cCase")]
        public cCase CourtCase
        {
            get
            {
                // Returns the case currently held by the reference. This is null when no case is
                // related, or when the case has not been loaded and the context does not load it
                // lazily. The same relationship literal appears in all four accessors here, so
                // changing it in one place alone makes that accessor miss the association.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCitation_tblCase", "cCase").Value;
            }
            // Assigning a cCase relates the two entities through the RelationshipManager, and
            // assigning null removes the link. The scalar CaseID field is not written by this
            // setter.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCitation_tblCase", "cCase").Value = value;
            }
        }

        /// <summary>
        /// Browsable(false) hides the reference from designer property grids. DataMember lets
        /// DataContract serialization carry it, including its EntityKey.
        /// </summary>
        [Browsable(false)]
        [DataMember]
        public EntityReference<cCase> CourtCaseReference
        {
            get
            {
                // Returns the EntityReference that CourtCase reads and writes through. Callers use
                // it for Load, IsLoaded and EntityKey without loading the case itself.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCitation_tblCase", "cCase");
            }
            set
            {
                // A null value is ignored, not treated as a request to clear the link, so the
                // current reference is left as it was. Any other value is installed with
                // InitializeRelatedReference, which lets a deserializer restore a reference it has
                // rebuilt.
                if (value != null)
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCitation_tblCase", "cCase", value);
                }
            }
        }
    }
}
