using System;
using System.Data.Objects;
using System.Data.Objects.DataClasses;
using System.Data.EntityClient;
using System.ComponentModel;
using System.Xml.Serialization;
using System.Runtime.Serialization;
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cJailBookingParty")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cJailBookingParty : EntityObject
    {
        public static cJailBookingParty CreatecJailBookingParty(global::System.Int32 jailBookingPartyID)
        {
            cJailBookingParty cJailBookingParty = new cJailBookingParty();
            cJailBookingParty.JailBookingPartyID = jailBookingPartyID;
            return cJailBookingParty;
        }
        #region Primitive Properties
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 JailBookingPartyID
        {
            get
            {
                return _JailBookingPartyID;
            }
            set
            {
                if (_JailBookingPartyID != value)
                {
                    ReportPropertyChanging("JailBookingPartyID");
                    _JailBookingPartyID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("JailBookingPartyID");
                }
            }
        }
        private global::System.Int32 _JailBookingPartyID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> JailBookingID
        {
            get
            {
                return _JailBookingID;
            }
            set
            {
                ReportPropertyChanging("JailBookingID");
                _JailBookingID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JailBookingID");
            }
        }
        private Nullable<global::System.Int32> _JailBookingID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PartyType
        {
            get
            {
                return _PartyType;
            }
            set
            {
                ReportPropertyChanging("PartyType");
                _PartyType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PartyType");
            }
        }
        private global::System.String _PartyType;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String LastName
        {
            get
            {
                return _LastName;
            }
            set
            {
                ReportPropertyChanging("LastName");
                _LastName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LastName");
            }
        }
        private global::System.String _LastName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String FirstName
        {
            get
            {
                return _FirstName;
            }
            set
            {
                ReportPropertyChanging("FirstName");
                _FirstName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FirstName");
            }
        }
        private global::System.String _FirstName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String MiddleName
        {
            get
            {
                return _MiddleName;
            }
            set
            {
                ReportPropertyChanging("MiddleName");
                _MiddleName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("MiddleName");
            }
        }
        private global::System.String _MiddleName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AliasName
        {
            get
            {
                return _AliasName;
            }
            set
            {
                ReportPropertyChanging("AliasName");
                _AliasName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AliasName");
            }
        }
        private global::System.String _AliasName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> DateOfBirth
        {
            get
            {
                return _DateOfBirth;
            }
            set
            {
                ReportPropertyChanging("DateOfBirth");
                _DateOfBirth = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DateOfBirth");
            }
        }
        private Nullable<global::System.DateTime> _DateOfBirth;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Race
        {
            get
            {
                return _Race;
            }
            set
            {
                ReportPropertyChanging("Race");
                _Race = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Race");
            }
        }
        private global::System.String _Race;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Gender
        {
            get
            {
                return _Gender;
            }
            set
            {
                ReportPropertyChanging("Gender");
                _Gender = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Gender");
            }
        }
        private global::System.String _Gender;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SSN
        {
            get
            {
                return _SSN;
            }
            set
            {
                ReportPropertyChanging("SSN");
                _SSN = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SSN");
            }
        }
        private global::System.String _SSN;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Height
        {
            get
            {
                return _Height;
            }
            set
            {
                ReportPropertyChanging("Height");
                _Height = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Height");
            }
        }
        private global::System.String _Height;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Weight
        {
            get
            {
                return _Weight;
            }
            set
            {
                ReportPropertyChanging("Weight");
                _Weight = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Weight");
            }
        }
        private global::System.String _Weight;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String EyeColor
        {
            get
            {
                return _EyeColor;
            }
            set
            {
                ReportPropertyChanging("EyeColor");
                _EyeColor = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EyeColor");
            }
        }
        private global::System.String _EyeColor;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String HairColor
        {
            get
            {
                return _HairColor;
            }
            set
            {
                ReportPropertyChanging("HairColor");
                _HairColor = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HairColor");
            }
        }
        private global::System.String _HairColor;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String IdentifyingCharacteristics
        {
            get
            {
                return _IdentifyingCharacteristics;
            }
            set
            {
                ReportPropertyChanging("IdentifyingCharacteristics");
                _IdentifyingCharacteristics = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("IdentifyingCharacteristics");
            }
        }
        private global::System.String _IdentifyingCharacteristics;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Address1
        {
            get
            {
                return _Address1;
            }
            set
            {
                ReportPropertyChanging("Address1");
                _Address1 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address1");
            }
        }
        private global::System.String _Address1;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Address2
        {
            get
            {
                return _Address2;
            }
            set
            {
                ReportPropertyChanging("Address2");
                _Address2 = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Address2");
            }
        }
        private global::System.String _Address2;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String City
        {
            get
            {
                return _City;
            }
            set
            {
                ReportPropertyChanging("City");
                _City = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("City");
            }
        }
        private global::System.String _City;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String State
        {
            get
            {
                return _State;
            }
            set
            {
                ReportPropertyChanging("State");
                _State = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("State");
            }
        }
        private global::System.String _State;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ZipCode
        {
            get
            {
                return _ZipCode;
            }
            set
            {
                ReportPropertyChanging("ZipCode");
                _ZipCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ZipCode");
            }
        }
        private global::System.String _ZipCode;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Country
        {
            get
            {
                return _Country;
            }
            set
            {
                ReportPropertyChanging("Country");
                _Country = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Country");
            }
        }
        private global::System.String _Country;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Comments
        {
            get
            {
                return _Comments;
            }
            set
            {
                ReportPropertyChanging("Comments");
                _Comments = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Comments");
            }
        }
        private global::System.String _Comments;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> PartyID
        {
            get
            {
                return _PartyID;
            }
            set
            {
                ReportPropertyChanging("PartyID");
                _PartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyID");
            }
        }
        private Nullable<global::System.Int32> _PartyID;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String JailReferenceNumber
        {
            get
            {
                return _JailReferenceNumber;
            }
            set
            {
                ReportPropertyChanging("JailReferenceNumber");
                _JailReferenceNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JailReferenceNumber");
            }
        }
        private global::System.String _JailReferenceNumber;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String JailPartyReferenceNumber
        {
            get
            {
                return _JailPartyReferenceNumber;
            }
            set
            {
                ReportPropertyChanging("JailPartyReferenceNumber");
                _JailPartyReferenceNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("JailPartyReferenceNumber");
            }
        }
        private global::System.String _JailPartyReferenceNumber;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String HomePhone
        {
            get
            {
                return _HomePhone;
            }
            set
            {
                ReportPropertyChanging("HomePhone");
                _HomePhone = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HomePhone");
            }
        }
        private global::System.String _HomePhone;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String CellPhone
        {
            get
            {
                return _CellPhone;
            }
            set
            {
                ReportPropertyChanging("CellPhone");
                _CellPhone = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CellPhone");
            }
        }
        private global::System.String _CellPhone;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String WorkPhone
        {
            get
            {
                return _WorkPhone;
            }
            set
            {
                ReportPropertyChanging("WorkPhone");
                _WorkPhone = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("WorkPhone");
            }
        }
        private global::System.String _WorkPhone;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DriversLicenseNumber
        {
            get
            {
                return _DriversLicenseNumber;
            }
            set
            {
                ReportPropertyChanging("DriversLicenseNumber");
                _DriversLicenseNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseNumber");
            }
        }
        private global::System.String _DriversLicenseNumber;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DriversLicenseState
        {
            get
            {
                return _DriversLicenseState;
            }
            set
            {
                ReportPropertyChanging("DriversLicenseState");
                _DriversLicenseState = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseState");
            }
        }
        private global::System.String _DriversLicenseState;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DriversLicenseClass
        {
            get
            {
                return _DriversLicenseClass;
            }
            set
            {
                ReportPropertyChanging("DriversLicenseClass");
                _DriversLicenseClass = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseClass");
            }
        }
        private global::System.String _DriversLicenseClass;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String DriversLicenseExpYear
        {
            get
            {
                return _DriversLicenseExpYear;
            }
            set
            {
                ReportPropertyChanging("DriversLicenseExpYear");
                _DriversLicenseExpYear = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DriversLicenseExpYear");
            }
        }
        private global::System.String _DriversLicenseExpYear;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String prefixName
        {
            get
            {
                return _prefixName;
            }
            set
            {
                ReportPropertyChanging("prefixName");
                _prefixName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("prefixName");
            }
        }
        private global::System.String _prefixName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String SuffixName
        {
            get
            {
                return _SuffixName;
            }
            set
            {
                ReportPropertyChanging("SuffixName");
                _SuffixName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SuffixName");
            }
        }
        private global::System.String _SuffixName;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String AddressType
        {
            get
            {
                return _AddressType;
            }
            set
            {
                ReportPropertyChanging("AddressType");
                _AddressType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AddressType");
            }
        }
        private global::System.String _AddressType;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String PhoneType
        {
            get
            {
                return _PhoneType;
            }
            set
            {
                ReportPropertyChanging("PhoneType");
                _PhoneType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PhoneType");
            }
        }
        private global::System.String _PhoneType;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Phone
        {
            get
            {
                return _Phone;
            }
            set
            {
                ReportPropertyChanging("Phone");
                _Phone = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Phone");
            }
        }
        private global::System.String _Phone;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String Email
        {
            get
            {
                return _Email;
            }
            set
            {
                ReportPropertyChanging("Email");
                _Email = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Email");
            }
        }
        private global::System.String _Email;
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreateByUserID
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
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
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
        
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingParty_tblJailBooking", "tblJailBooking")]
        public cJailBooking JailBooking
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingParty_tblJailBooking", "tblJailBooking").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingParty_tblJailBooking", "tblJailBooking").Value = value;
            }
        }
        
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cJailBooking> JailBookingReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingParty_tblJailBooking", "tblJailBooking");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingParty_tblJailBooking", "tblJailBooking", value);
                }
            }
        }

        #endregion
    }
}
