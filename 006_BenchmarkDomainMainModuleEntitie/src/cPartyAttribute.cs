using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;
using System.CodeDom.Compiler;
using System.Diagnostics.CodeAnalysis;
using System.Xml.Serialization;


namespace Benchmark.Domain.MainModule.Entities
{
    [DataContract(IsReference = true)]
    [KnownType(typeof(cParty))]
    [KnownType(typeof(cPartyName))]
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage]
    public class cPartyAttribute : Publisher, IObjectWithChangeTracker, INotifyPropertyChanged, IPublisher
    {
        private g _globalClass;

        public g GlobalClass
        {
            get { return _globalClass; }
            set { _globalClass = value; }
        }

        #region - TableName & TableID (default overrides) -

        public string TableName { get { return "tblPartyAttribute"; } }
        public int ID
        {
            get
            {
                int returnValue = 0;
                int.TryParse(this.PartyAttributeID.ToString(), out returnValue);
                return returnValue;
            }
        }

        #endregion

        #region Primitive Properties
    
        [DataMember]
        public int PartyAttributeID
        {
            get { return _partyAttributeID; }
            set
            {
                if (_partyAttributeID != value)
                {
                    PublishChanged("PartyAttributeID", _partyAttributeID, value);
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != ObjectState.Added)
                    {
                        throw new InvalidOperationException("The property 'PartyAttributeID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    _partyAttributeID = value;
                    OnPropertyChanged("PartyAttributeID");
                }
            }
        }
        private int _partyAttributeID;
    
        [DataMember]
        public Nullable<int> PartyID
        {
            get { return _partyID; }
            set
            {
                if (_partyID != value)
                {
                    PublishChanged("PartyID", _partyID, value);
                    ChangeTracker.RecordOriginalValue("PartyID", _partyID);
                    if (!IsDeserializing)
                    {
                        if (this.Party != null && this.Party.PartyID != value)
                        {
                            this.Party = null;
                        }
                    }
                    _partyID = value;
                    OnPropertyChanged("PartyID");
                }
            }
        }
        private Nullable<int> _partyID;
    
        [DataMember]
        public Nullable<int> PartyNameID
        {
            get { return _partyNameID; }
            set
            {
                if (_partyNameID != value)
                {
                    PublishChanged("PartyNameID", _partyNameID, value);
                    ChangeTracker.RecordOriginalValue("PartyNameID", _partyNameID);
                    if (!IsDeserializing)
                    {
                        if (this.PartyName != null && this.PartyName.PartyNameID != value)
                        {
                            this.PartyName = null;
                        }
                    }
                    _partyNameID = value;
                    OnPropertyChanged("PartyNameID");
                }
            }
        }
        private Nullable<int> _partyNameID;
    
        [DataMember]
        public string Text1
        {
            get { return _text1; }
            set
            {
                if (_text1 != value)
                {
                    PublishChanged("Text1", _text1, value);
                    ChangeTracker.RecordOriginalValue("Text1", _text1);
                    _text1 = value;
                    OnPropertyChanged("Text1");
                }
            }
        }
        private string _text1;
    
        [DataMember]
        public string Text2
        {
            get { return _text2; }
            set
            {
                if (_text2 != value)
                {
                    PublishChanged("Text2", _text2, value);
                    ChangeTracker.RecordOriginalValue("Text2", _text2);
                    _text2 = value;
                    OnPropertyChanged("Text2");
                }
            }
        }
        private string _text2;
    
        [DataMember]
        public string Text3
        {
            get { return _text3; }
            set
            {
                if (_text3 != value)
                {
                    PublishChanged("Text3", _text3, value);
                    ChangeTracker.RecordOriginalValue("Text3", _text3);
                    _text3 = value;
                    OnPropertyChanged("Text3");
                }
            }
        }
        private string _text3;
    
        [DataMember]
        public string Text4
        {
            get { return _text4; }
            set
            {
                if (_text4 != value)
                {
                    PublishChanged("Text4", _text4, value);
                    ChangeTracker.RecordOriginalValue("Text4", _text4);
                    _text4 = value;
                    OnPropertyChanged("Text4");
                }
            }
        }
        private string _text4;
    
        [DataMember]
        public string Text5
        {
            get { return _text5; }
            set
            {
                if (_text5 != value)
                {
                    PublishChanged("Text5", _text5, value);
                    ChangeTracker.RecordOriginalValue("Text5", _text5);
                    _text5 = value;
                    OnPropertyChanged("Text5");
                }
            }
        }
        private string _text5;
    
        [DataMember]
        public string Text6
        {
            get { return _text6; }
            set
            {
                if (_text6 != value)
                {
                    PublishChanged("Text6", _text6, value);
                    ChangeTracker.RecordOriginalValue("Text6", _text6);
                    _text6 = value;
                    OnPropertyChanged("Text6");
                }
            }
        }
        private string _text6;
    
        [DataMember]
        public string Text7
        {
            get { return _text7; }
            set
            {
                if (_text7 != value)
                {
                    PublishChanged("Text7", _text7, value);
                    ChangeTracker.RecordOriginalValue("Text7", _text7);
                    _text7 = value;
                    OnPropertyChanged("Text7");
                }
            }
        }
        private string _text7;
    
        [DataMember]
        public string Text8
        {
            get { return _text8; }
            set
            {
                if (_text8 != value)
                {
                    PublishChanged("Text8", _text8, value);
                    ChangeTracker.RecordOriginalValue("Text8", _text8);
                    _text8 = value;
                    OnPropertyChanged("Text8");
                }
            }
        }
        private string _text8;
    
        [DataMember]
        public string Text9
        {
            get { return _text9; }
            set
            {
                if (_text9 != value)
                {
                    PublishChanged("Text9", _text9, value);
                    ChangeTracker.RecordOriginalValue("Text9", _text9);
                    _text9 = value;
                    OnPropertyChanged("Text9");
                }
            }
        }
        private string _text9;
    
        [DataMember]
        public string Text10
        {
            get { return _text10; }
            set
            {
                if (_text10 != value)
                {
                    PublishChanged("Text10", _text10, value);
                    ChangeTracker.RecordOriginalValue("Text10", _text10);
                    _text10 = value;
                    OnPropertyChanged("Text10");
                }
            }
        }
        private string _text10;
    
        [DataMember]
        public string Text11
        {
            get { return _text11; }
            set
            {
                if (_text11 != value)
                {
                    PublishChanged("Text11", _text11, value);
                    ChangeTracker.RecordOriginalValue("Text11", _text11);
                    _text11 = value;
                    OnPropertyChanged("Text11");
                }
            }
        }
        private string _text11;
    
        [DataMember]
        public string Text12
        {
            get { return _text12; }
            set
            {
                if (_text12 != value)
                {
                    PublishChanged("Text12", _text12, value);
                    ChangeTracker.RecordOriginalValue("Text12", _text12);
                    _text12 = value;
                    OnPropertyChanged("Text12");
                }
            }
        }
        private string _text12;
    
        [DataMember]
        public string Text13
        {
            get { return _text13; }
            set
            {
                if (_text13 != value)
                {
                    PublishChanged("Text13", _text13, value);
                    ChangeTracker.RecordOriginalValue("Text13", _text13);
                    _text13 = value;
                    OnPropertyChanged("Text13");
                }
            }
        }
        private string _text13;
    
        [DataMember]
        public string Text14
        {
            get { return _text14; }
            set
            {
                if (_text14 != value)
                {
                    PublishChanged("Text14", _text14, value);
                    ChangeTracker.RecordOriginalValue("Text14", _text14);
                    _text14 = value;
                    OnPropertyChanged("Text14");
                }
            }
        }
        private string _text14;
    
        [DataMember]
        public string Text15
        {
            get { return _text15; }
            set
            {
                if (_text15 != value)
                {
                    PublishChanged("Text15", _text15, value);
                    ChangeTracker.RecordOriginalValue("Text15", _text15);
                    _text15 = value;
                    OnPropertyChanged("Text15");
                }
            }
        }
        private string _text15;
    
        [DataMember]
        public string Text16
        {
            get { return _text16; }
            set
            {
                if (_text16 != value)
                {
                    PublishChanged("Text16", _text16, value);
                    ChangeTracker.RecordOriginalValue("Text16", _text16);
                    _text16 = value;
                    OnPropertyChanged("Text16");
                }
            }
        }
        private string _text16;
    
        [DataMember]
        public string Text17
        {
            get { return _text17; }
            set
            {
                if (_text17 != value)
                {
                    PublishChanged("Text17", _text17, value);
                    ChangeTracker.RecordOriginalValue("Text17", _text17);
                    _text17 = value;
                    OnPropertyChanged("Text17");
                }
            }
        }
        private string _text17;
    
        [DataMember]
        public string Text18
        {
            get { return _text18; }
            set
            {
                if (_text18 != value)
                {
                    PublishChanged("Text18", _text18, value);
                    ChangeTracker.RecordOriginalValue("Text18", _text18);
                    _text18 = value;
                    OnPropertyChanged("Text18");
                }
            }
        }
        private string _text18;
    
        [DataMember]
        public string Text19
        {
            get { return _text19; }
            set
            {
                if (_text19 != value)
                {
                    PublishChanged("Text19", _text19, value);
                    ChangeTracker.RecordOriginalValue("Text19", _text19);
                    _text19 = value;
                    OnPropertyChanged("Text19");
                }
            }
        }
        private string _text19;
    
        [DataMember]
        public string Text20
        {
            get { return _text20; }
            set
            {
                if (_text20 != value)
                {
                    PublishChanged("Text20", _text20, value);
                    ChangeTracker.RecordOriginalValue("Text20", _text20);
                    _text20 = value;
                    OnPropertyChanged("Text20");
                }
            }
        }
        private string _text20;
    
        [DataMember]
        public Nullable<System.DateTime> Date1
        {
            get { return _date1; }
            set
            {
                if (_date1 != value)
                {
                    PublishChanged("Date1", _date1, value);
                    ChangeTracker.RecordOriginalValue("Date1", _date1);
                    _date1 = value;
                    OnPropertyChanged("Date1");
                }
            }
        }
        private Nullable<System.DateTime> _date1;
    
        [DataMember]
        public Nullable<System.DateTime> Date2
        {
            get { return _date2; }
            set
            {
                if (_date2 != value)
                {
                    PublishChanged("Date2", _date2, value);
                    ChangeTracker.RecordOriginalValue("Date2", _date2);
                    _date2 = value;
                    OnPropertyChanged("Date2");
                }
            }
        }
        private Nullable<System.DateTime> _date2;
    
        [DataMember]
        public Nullable<System.DateTime> Date3
        {
            get { return _date3; }
            set
            {
                if (_date3 != value)
                {
                    PublishChanged("Date3", _date3, value);
                    ChangeTracker.RecordOriginalValue("Date3", _date3);
                    _date3 = value;
                    OnPropertyChanged("Date3");
                }
            }
        }
        private Nullable<System.DateTime> _date3;
    
        [DataMember]
        public Nullable<System.DateTime> Date4
        {
            get { return _date4; }
            set
            {
                if (_date4 != value)
                {
                    PublishChanged("Date4", _date4, value);
                    ChangeTracker.RecordOriginalValue("Date4", _date4);
                    _date4 = value;
                    OnPropertyChanged("Date4");
                }
            }
        }
        private Nullable<System.DateTime> _date4;
    
        [DataMember]
        public Nullable<System.DateTime> Date5
        {
            get { return _date5; }
            set
            {
                if (_date5 != value)
                {
                    PublishChanged("Date5", _date5, value);
                    ChangeTracker.RecordOriginalValue("Date5", _date5);
                    _date5 = value;
                    OnPropertyChanged("Date5");
                }
            }
        }
        private Nullable<System.DateTime> _date5;
    
        [DataMember]
        public Nullable<System.DateTime> Date6
        {
            get { return _date6; }
            set
            {
                if (_date6 != value)
                {
                    PublishChanged("Date6", _date6, value);
                    ChangeTracker.RecordOriginalValue("Date6", _date6);
                    _date6 = value;
                    OnPropertyChanged("Date6");
                }
            }
        }
        private Nullable<System.DateTime> _date6;
    
        [DataMember]
        public Nullable<System.DateTime> Date7
        {
            get { return _date7; }
            set
            {
                if (_date7 != value)
                {
                    PublishChanged("Date7", _date7, value);
                    ChangeTracker.RecordOriginalValue("Date7", _date7);
                    _date7 = value;
                    OnPropertyChanged("Date7");
                }
            }
        }
        private Nullable<System.DateTime> _date7;
    
        [DataMember]
        public Nullable<System.DateTime> Date8
        {
            get { return _date8; }
            set
            {
                if (_date8 != value)
                {
                    PublishChanged("Date8", _date8, value);
                    ChangeTracker.RecordOriginalValue("Date8", _date8);
                    _date8 = value;
                    OnPropertyChanged("Date8");
                }
            }
        }
        private Nullable<System.DateTime> _date8;
    
        [DataMember]
        public Nullable<System.DateTime> Date9
        {
            get { return _date9; }
            set
            {
                if (_date9 != value)
                {
                    PublishChanged("Date9", _date9, value);
                    ChangeTracker.RecordOriginalValue("Date9", _date9);
                    _date9 = value;
                    OnPropertyChanged("Date9");
                }
            }
        }
        private Nullable<System.DateTime> _date9;
    
        [DataMember]
        public Nullable<System.DateTime> Date10
        {
            get { return _date10; }
            set
            {
                if (_date10 != value)
                {
                    PublishChanged("Date10", _date10, value);
                    ChangeTracker.RecordOriginalValue("Date10", _date10);
                    _date10 = value;
                    OnPropertyChanged("Date10");
                }
            }
        }
        private Nullable<System.DateTime> _date10;
    
        [DataMember]
        public Nullable<System.DateTime> Date11
        {
            get { return _date11; }
            set
            {
                if (_date11 != value)
                {
                    PublishChanged("Date11", _date11, value);
                    ChangeTracker.RecordOriginalValue("Date11", _date11);
                    _date11 = value;
                    OnPropertyChanged("Date11");
                }
            }
        }
        private Nullable<System.DateTime> _date11;
    
        [DataMember]
        public Nullable<System.DateTime> Date12
        {
            get { return _date12; }
            set
            {
                if (_date12 != value)
                {
                    PublishChanged("Date12", _date12, value);
                    ChangeTracker.RecordOriginalValue("Date12", _date12);
                    _date12 = value;
                    OnPropertyChanged("Date12");
                }
            }
        }
        private Nullable<System.DateTime> _date12;
    
        [DataMember]
        public Nullable<System.DateTime> Date13
        {
            get { return _date13; }
            set
            {
                if (_date13 != value)
                {
                    PublishChanged("Date13", _date13, value);
                    ChangeTracker.RecordOriginalValue("Date13", _date13);
                    _date13 = value;
                    OnPropertyChanged("Date13");
                }
            }
        }
        private Nullable<System.DateTime> _date13;
    
        [DataMember]
        public Nullable<System.DateTime> Date14
        {
            get { return _date14; }
            set
            {
                if (_date14 != value)
                {
                    PublishChanged("Date14", _date14, value);
                    ChangeTracker.RecordOriginalValue("Date14", _date14);
                    _date14 = value;
                    OnPropertyChanged("Date14");
                }
            }
        }
        private Nullable<System.DateTime> _date14;
    
        [DataMember]
        public Nullable<System.DateTime> Date15
        {
            get { return _date15; }
            set
            {
                if (_date15 != value)
                {
                    PublishChanged("Date15", _date15, value);
                    ChangeTracker.RecordOriginalValue("Date15", _date15);
                    _date15 = value;
                    OnPropertyChanged("Date15");
                }
            }
        }
        private Nullable<System.DateTime> _date15;
    
        [DataMember]
        public Nullable<System.DateTime> Date16
        {
            get { return _date16; }
            set
            {
                if (_date16 != value)
                {
                    PublishChanged("Date16", _date16, value);
                    ChangeTracker.RecordOriginalValue("Date16", _date16);
                    _date16 = value;
                    OnPropertyChanged("Date16");
                }
            }
        }
        private Nullable<System.DateTime> _date16;
    
        [DataMember]
        public Nullable<System.DateTime> Date17
        {
            get { return _date17; }
            set
            {
                if (_date17 != value)
                {
                    PublishChanged("Date17", _date17, value);
                    ChangeTracker.RecordOriginalValue("Date17", _date17);
                    _date17 = value;
                    OnPropertyChanged("Date17");
                }
            }
        }
        private Nullable<System.DateTime> _date17;
    
        [DataMember]
        public Nullable<System.DateTime> Date18
        {
            get { return _date18; }
            set
            {
                if (_date18 != value)
                {
                    PublishChanged("Date18", _date18, value);
                    ChangeTracker.RecordOriginalValue("Date18", _date18);
                    _date18 = value;
                    OnPropertyChanged("Date18");
                }
            }
        }
        private Nullable<System.DateTime> _date18;
    
        [DataMember]
        public Nullable<System.DateTime> Date19
        {
            get { return _date19; }
            set
            {
                if (_date19 != value)
                {
                    PublishChanged("Date19", _date19, value);
                    ChangeTracker.RecordOriginalValue("Date19", _date19);
                    _date19 = value;
                    OnPropertyChanged("Date19");
                }
            }
        }
        private Nullable<System.DateTime> _date19;
    
        [DataMember]
        public Nullable<System.DateTime> Date20
        {
            get { return _date20; }
            set
            {
                if (_date20 != value)
                {
                    PublishChanged("Date20", _date20, value);
                    ChangeTracker.RecordOriginalValue("Date20", _date20);
                    _date20 = value;
                    OnPropertyChanged("Date20");
                }
            }
        }
        private Nullable<System.DateTime> _date20;
    
        [DataMember]
        public Nullable<decimal> Money1
        {
            get { return _money1; }
            set
            {
                if (_money1 != value)
                {
                    PublishChanged("Money1", _money1, value);
                    ChangeTracker.RecordOriginalValue("Money1", _money1);
                    _money1 = value;
                    OnPropertyChanged("Money1");
                }
            }
        }
        private Nullable<decimal> _money1;
    
        [DataMember]
        public Nullable<decimal> Money2
        {
            get { return _money2; }
            set
            {
                if (_money2 != value)
                {
                    PublishChanged("Money2", _money2, value);
                    ChangeTracker.RecordOriginalValue("Money2", _money2);
                    _money2 = value;
                    OnPropertyChanged("Money2");
                }
            }
        }
        private Nullable<decimal> _money2;
    
        [DataMember]
        public Nullable<decimal> Money3
        {
            get { return _money3; }
            set
            {
                if (_money3 != value)
                {
                    PublishChanged("Money3", _money3, value);
                    ChangeTracker.RecordOriginalValue("Money3", _money3);
                    _money3 = value;
                    OnPropertyChanged("Money3");
                }
            }
        }
        private Nullable<decimal> _money3;
    
        [DataMember]
        public Nullable<decimal> Money4
        {
            get { return _money4; }
            set
            {
                if (_money4 != value)
                {
                    PublishChanged("Money4", _money4, value);
                    ChangeTracker.RecordOriginalValue("Money4", _money4);
                    _money4 = value;
                    OnPropertyChanged("Money4");
                }
            }
        }
        private Nullable<decimal> _money4;
    
        [DataMember]
        public Nullable<decimal> Money5
        {
            get { return _money5; }
            set
            {
                if (_money5 != value)
                {
                    PublishChanged("Money5", _money5, value);
                    ChangeTracker.RecordOriginalValue("Money5", _money5);
                    _money5 = value;
                    OnPropertyChanged("Money5");
                }
            }
        }
        private Nullable<decimal> _money5;
    
        [DataMember]
        public Nullable<decimal> Money6
        {
            get { return _money6; }
            set
            {
                if (_money6 != value)
                {
                    PublishChanged("Money6", _money6, value);
                    ChangeTracker.RecordOriginalValue("Money6", _money6);
                    _money6 = value;
                    OnPropertyChanged("Money6");
                }
            }
        }
        private Nullable<decimal> _money6;
    
        [DataMember]
        public Nullable<decimal> Money7
        {
            get { return _money7; }
            set
            {
                if (_money7 != value)
                {
                    PublishChanged("Money7", _money7, value);
                    ChangeTracker.RecordOriginalValue("Money7", _money7);
                    _money7 = value;
                    OnPropertyChanged("Money7");
                }
            }
        }
        private Nullable<decimal> _money7;
    
        [DataMember]
        public Nullable<decimal> Money8
        {
            get { return _money8; }
            set
            {
                if (_money8 != value)
                {
                    PublishChanged("Money8", _money8, value);
                    ChangeTracker.RecordOriginalValue("Money8", _money8);
                    _money8 = value;
                    OnPropertyChanged("Money8");
                }
            }
        }
        private Nullable<decimal> _money8;
    
        [DataMember]
        public Nullable<decimal> Money9
        {
            get { return _money9; }
            set
            {
                if (_money9 != value)
                {
                    PublishChanged("Money9", _money9, value);
                    ChangeTracker.RecordOriginalValue("Money9", _money9);
                    _money9 = value;
                    OnPropertyChanged("Money9");
                }
            }
        }
        private Nullable<decimal> _money9;
    
        [DataMember]
        public Nullable<decimal> Money10
        {
            get { return _money10; }
            set
            {
                if (_money10 != value)
                {
                    PublishChanged("Money10", _money10, value);
                    ChangeTracker.RecordOriginalValue("Money10", _money10);
                    _money10 = value;
                    OnPropertyChanged("Money10");
                }
            }
        }
        private Nullable<decimal> _money10;
    
        [DataMember]
        public Nullable<decimal> Money11
        {
            get { return _money11; }
            set
            {
                if (_money11 != value)
                {
                    PublishChanged("Money11", _money11, value);
                    ChangeTracker.RecordOriginalValue("Money11", _money11);
                    _money11 = value;
                    OnPropertyChanged("Money11");
                }
            }
        }
        private Nullable<decimal> _money11;
    
        [DataMember]
        public Nullable<decimal> Money12
        {
            get { return _money12; }
            set
            {
                if (_money12 != value)
                {
                    PublishChanged("Money12", _money12, value);
                    ChangeTracker.RecordOriginalValue("Money12", _money12);
                    _money12 = value;
                    OnPropertyChanged("Money12");
                }
            }
        }
        private Nullable<decimal> _money12;
    
        [DataMember]
        public Nullable<decimal> Money13
        {
            get { return _money13; }
            set
            {
                if (_money13 != value)
                {
                    PublishChanged("Money13", _money13, value);
                    ChangeTracker.RecordOriginalValue("Money13", _money13);
                    _money13 = value;
                    OnPropertyChanged("Money13");
                }
            }
        }
        private Nullable<decimal> _money13;
    
        [DataMember]
        public Nullable<decimal> Money14
        {
            get { return _money14; }
            set
            {
                if (_money14 != value)
                {
                    PublishChanged("Money14", _money14, value);
                    ChangeTracker.RecordOriginalValue("Money14", _money14);
                    _money14 = value;
                    OnPropertyChanged("Money14");
                }
            }
        }
        private Nullable<decimal> _money14;
    
        [DataMember]
        public Nullable<decimal> Money15
        {
            get { return _money15; }
            set
            {
                if (_money15 != value)
                {
                    PublishChanged("Money15", _money15, value);
                    ChangeTracker.RecordOriginalValue("Money15", _money15);
                    _money15 = value;
                    OnPropertyChanged("Money15");
                }
            }
        }
        private Nullable<decimal> _money15;
    
        [DataMember]
        public Nullable<decimal> Money16
        {
            get { return _money16; }
            set
            {
                if (_money16 != value)
                {
                    PublishChanged("Money16", _money16, value);
                    ChangeTracker.RecordOriginalValue("Money16", _money16);
                    _money16 = value;
                    OnPropertyChanged("Money16");
                }
            }
        }
        private Nullable<decimal> _money16;
    
        [DataMember]
        public Nullable<decimal> Money17
        {
            get { return _money17; }
            set
            {
                if (_money17 != value)
                {
                    PublishChanged("Money17", _money17, value);
                    ChangeTracker.RecordOriginalValue("Money17", _money17);
                    _money17 = value;
                    OnPropertyChanged("Money17");
                }
            }
        }
        private Nullable<decimal> _money17;
    
        [DataMember]
        public Nullable<decimal> Money18
        {
            get { return _money18; }
            set
            {
                if (_money18 != value)
                {
                    PublishChanged("Money18", _money18, value);
                    ChangeTracker.RecordOriginalValue("Money18", _money18);
                    _money18 = value;
                    OnPropertyChanged("Money18");
                }
            }
        }
        private Nullable<decimal> _money18;
    
        [DataMember]
        public Nullable<decimal> Money19
        {
            get { return _money19; }
            set
            {
                if (_money19 != value)
                {
                    PublishChanged("Money19", _money19, value);
                    ChangeTracker.RecordOriginalValue("Money19", _money19);
                    _money19 = value;
                    OnPropertyChanged("Money19");
                }
            }
        }
        private Nullable<decimal> _money19;
    
        [DataMember]
        public Nullable<decimal> Money20
        {
            get { return _money20; }
            set
            {
                if (_money20 != value)
                {
                    PublishChanged("Money20", _money20, value);
                    ChangeTracker.RecordOriginalValue("Money20", _money20);
                    _money20 = value;
                    OnPropertyChanged("Money20");
                }
            }
        }
        private Nullable<decimal> _money20;
    
        [DataMember]
        public Nullable<int> Integer1
        {
            get { return _integer1; }
            set
            {
                if (_integer1 != value)
                {
                    PublishChanged("Integer1", _integer1, value);
                    ChangeTracker.RecordOriginalValue("Integer1", _integer1);
                    _integer1 = value;
                    OnPropertyChanged("Integer1");
                }
            }
        }
        private Nullable<int> _integer1;
    
        [DataMember]
        public Nullable<int> Integer2
        {
            get { return _integer2; }
            set
            {
                if (_integer2 != value)
                {
                    PublishChanged("Integer2", _integer2, value);
                    ChangeTracker.RecordOriginalValue("Integer2", _integer2);
                    _integer2 = value;
                    OnPropertyChanged("Integer2");
                }
            }
        }
        private Nullable<int> _integer2;
    
        [DataMember]
        public Nullable<int> Integer3
        {
            get { return _integer3; }
            set
            {
                if (_integer3 != value)
                {
                    PublishChanged("Integer3", _integer3, value);
                    ChangeTracker.RecordOriginalValue("Integer3", _integer3);
                    _integer3 = value;
                    OnPropertyChanged("Integer3");
                }
            }
        }
        private Nullable<int> _integer3;
    
        [DataMember]
        public Nullable<int> Integer4
        {
            get { return _integer4; }
            set
            {
                if (_integer4 != value)
                {
                    PublishChanged("Integer4", _integer4, value);
                    ChangeTracker.RecordOriginalValue("Integer4", _integer4);
                    _integer4 = value;
                    OnPropertyChanged("Integer4");
                }
            }
        }
        private Nullable<int> _integer4;
    
        [DataMember]
        public Nullable<int> Integer5
        {
            get { return _integer5; }
            set
            {
                if (_integer5 != value)
                {
                    PublishChanged("Integer5", _integer5, value);
                    ChangeTracker.RecordOriginalValue("Integer5", _integer5);
                    _integer5 = value;
                    OnPropertyChanged("Integer5");
                }
            }
        }
        private Nullable<int> _integer5;
    
        [DataMember]
        public Nullable<int> Integer6
        {
            get { return _integer6; }
            set
            {
                if (_integer6 != value)
                {
                    PublishChanged("Integer6", _integer6, value);
                    ChangeTracker.RecordOriginalValue("Integer6", _integer6);
                    _integer6 = value;
                    OnPropertyChanged("Integer6");
                }
            }
        }
        private Nullable<int> _integer6;
    
        [DataMember]
        public Nullable<int> Integer7
        {
            get { return _integer7; }
            set
            {
                if (_integer7 != value)
                {
                    PublishChanged("Integer7", _integer7, value);
                    ChangeTracker.RecordOriginalValue("Integer7", _integer7);
                    _integer7 = value;
                    OnPropertyChanged("Integer7");
                }
            }
        }
        private Nullable<int> _integer7;
    
        [DataMember]
        public Nullable<int> Integer8
        {
            get { return _integer8; }
            set
            {
                if (_integer8 != value)
                {
                    PublishChanged("Integer8", _integer8, value);
                    ChangeTracker.RecordOriginalValue("Integer8", _integer8);
                    _integer8 = value;
                    OnPropertyChanged("Integer8");
                }
            }
        }
        private Nullable<int> _integer8;
    
        [DataMember]
        public Nullable<int> Integer9
        {
            get { return _integer9; }
            set
            {
                if (_integer9 != value)
                {
                    PublishChanged("Integer9", _integer9, value);
                    ChangeTracker.RecordOriginalValue("Integer9", _integer9);
                    _integer9 = value;
                    OnPropertyChanged("Integer9");
                }
            }
        }
        private Nullable<int> _integer9;
    
        [DataMember]
        public Nullable<int> Integer10
        {
            get { return _integer10; }
            set
            {
                if (_integer10 != value)
                {
                    PublishChanged("Integer10", _integer10, value);
                    ChangeTracker.RecordOriginalValue("Integer10", _integer10);
                    _integer10 = value;
                    OnPropertyChanged("Integer10");
                }
            }
        }
        private Nullable<int> _integer10;
    
        [DataMember]
        public Nullable<int> Integer11
        {
            get { return _integer11; }
            set
            {
                if (_integer11 != value)
                {
                    PublishChanged("Integer11", _integer11, value);
                    ChangeTracker.RecordOriginalValue("Integer11", _integer11);
                    _integer11 = value;
                    OnPropertyChanged("Integer11");
                }
            }
        }
        private Nullable<int> _integer11;
    
        [DataMember]
        public Nullable<int> Integer12
        {
            get { return _integer12; }
            set
            {
                if (_integer12 != value)
                {
                    PublishChanged("Integer12", _integer12, value);
                    ChangeTracker.RecordOriginalValue("Integer12", _integer12);
                    _integer12 = value;
                    OnPropertyChanged("Integer12");
                }
            }
        }
        private Nullable<int> _integer12;
    
        [DataMember]
        public Nullable<int> Integer13
        {
            get { return _integer13; }
            set
            {
                if (_integer13 != value)
                {
                    PublishChanged("Integer13", _integer13, value);
                    ChangeTracker.RecordOriginalValue("Integer13", _integer13);
                    _integer13 = value;
                    OnPropertyChanged("Integer13");
                }
            }
        }
        private Nullable<int> _integer13;
    
        [DataMember]
        public Nullable<int> Integer14
        {
            get { return _integer14; }
            set
            {
                if (_integer14 != value)
                {
                    PublishChanged("Integer14", _integer14, value);
                    ChangeTracker.RecordOriginalValue("Integer14", _integer14);
                    _integer14 = value;
                    OnPropertyChanged("Integer14");
                }
            }
        }
        private Nullable<int> _integer14;
    
        [DataMember]
        public Nullable<int> Integer15
        {
            get { return _integer15; }
            set
            {
                if (_integer15 != value)
                {
                    PublishChanged("Integer15", _integer15, value);
                    ChangeTracker.RecordOriginalValue("Integer15", _integer15);
                    _integer15 = value;
                    OnPropertyChanged("Integer15");
                }
            }
        }
        private Nullable<int> _integer15;
    
        [DataMember]
        public Nullable<int> Integer16
        {
            get { return _integer16; }
            set
            {
                if (_integer16 != value)
                {
                    PublishChanged("Integer16", _integer16, value);
                    ChangeTracker.RecordOriginalValue("Integer16", _integer16);
                    _integer16 = value;
                    OnPropertyChanged("Integer16");
                }
            }
        }
        private Nullable<int> _integer16;
    
        [DataMember]
        public Nullable<int> Integer17
        {
            get { return _integer17; }
            set
            {
                if (_integer17 != value)
                {
                    PublishChanged("Integer17", _integer17, value);
                    ChangeTracker.RecordOriginalValue("Integer17", _integer17);
                    _integer17 = value;
                    OnPropertyChanged("Integer17");
                }
            }
        }
        private Nullable<int> _integer17;
    
        [DataMember]
        public Nullable<int> Integer18
        {
            get { return _integer18; }
            set
            {
                if (_integer18 != value)
                {
                    PublishChanged("Integer18", _integer18, value);
                    ChangeTracker.RecordOriginalValue("Integer18", _integer18);
                    _integer18 = value;
                    OnPropertyChanged("Integer18");
                }
            }
        }
        private Nullable<int> _integer18;
    
        [DataMember]
        public Nullable<int> Integer19
        {
            get { return _integer19; }
            set
            {
                if (_integer19 != value)
                {
                    PublishChanged("Integer19", _integer19, value);
                    ChangeTracker.RecordOriginalValue("Integer19", _integer19);
                    _integer19 = value;
                    OnPropertyChanged("Integer19");
                }
            }
        }
        private Nullable<int> _integer19;
    
        [DataMember]
        public Nullable<int> Integer20
        {
            get { return _integer20; }
            set
            {
                if (_integer20 != value)
                {
                    PublishChanged("Integer20", _integer20, value);
                    ChangeTracker.RecordOriginalValue("Integer20", _integer20);
                    _integer20 = value;
                    OnPropertyChanged("Integer20");
                }
            }
        }
        private Nullable<int> _integer20;
    
        [DataMember]
        public Nullable<bool> Boolean1
        {
            get { return _boolean1; }
            set
            {
                if (_boolean1 != value)
                {
                    PublishChanged("Boolean1", _boolean1, value);
                    ChangeTracker.RecordOriginalValue("Boolean1", _boolean1);
                    _boolean1 = value;
                    OnPropertyChanged("Boolean1");
                }
            }
        }
        private Nullable<bool> _boolean1;
    
        [DataMember]
        public Nullable<bool> Boolean2
        {
            get { return _boolean2; }
            set
            {
                if (_boolean2 != value)
                {
                    PublishChanged("Boolean2", _boolean2, value);
                    ChangeTracker.RecordOriginalValue("Boolean2", _boolean2);
                    _boolean2 = value;
                    OnPropertyChanged("Boolean2");
                }
            }
        }
        private Nullable<bool> _boolean2;
    
        [DataMember]
        public Nullable<bool> Boolean3
        {
            get { return _boolean3; }
            set
            {
                if (_boolean3 != value)
                {
                    PublishChanged("Boolean3", _boolean3, value);
                    ChangeTracker.RecordOriginalValue("Boolean3", _boolean3);
                    _boolean3 = value;
                    OnPropertyChanged("Boolean3");
                }
            }
        }
        private Nullable<bool> _boolean3;
    
        [DataMember]
        public Nullable<bool> Boolean4
        {
            get { return _boolean4; }
            set
            {
                if (_boolean4 != value)
                {
                    PublishChanged("Boolean4", _boolean4, value);
                    ChangeTracker.RecordOriginalValue("Boolean4", _boolean4);
                    _boolean4 = value;
                    OnPropertyChanged("Boolean4");
                }
            }
        }
        private Nullable<bool> _boolean4;
    
        [DataMember]
        public Nullable<bool> Boolean5
        {
            get { return _boolean5; }
            set
            {
                if (_boolean5 != value)
                {
                    PublishChanged("Boolean5", _boolean5, value);
                    ChangeTracker.RecordOriginalValue("Boolean5", _boolean5);
                    _boolean5 = value;
                    OnPropertyChanged("Boolean5");
                }
            }
        }
        private Nullable<bool> _boolean5;
    
        [DataMember]
        public Nullable<bool> Boolean6
        {
            get { return _boolean6; }
            set
            {
                if (_boolean6 != value)
                {
                    PublishChanged("Boolean6", _boolean6, value);
                    ChangeTracker.RecordOriginalValue("Boolean6", _boolean6);
                    _boolean6 = value;
                    OnPropertyChanged("Boolean6");
                }
            }
        }
        private Nullable<bool> _boolean6;
    
        [DataMember]
        public Nullable<bool> Boolean7
        {
            get { return _boolean7; }
            set
            {
                if (_boolean7 != value)
                {
                    PublishChanged("Boolean7", _boolean7, value);
                    ChangeTracker.RecordOriginalValue("Boolean7", _boolean7);
                    _boolean7 = value;
                    OnPropertyChanged("Boolean7");
                }
            }
        }
        private Nullable<bool> _boolean7;
    
        [DataMember]
        public Nullable<bool> Boolean8
        {
            get { return _boolean8; }
            set
            {
                if (_boolean8 != value)
                {
                    PublishChanged("Boolean8", _boolean8, value);
                    ChangeTracker.RecordOriginalValue("Boolean8", _boolean8);
                    _boolean8 = value;
                    OnPropertyChanged("Boolean8");
                }
            }
        }
        private Nullable<bool> _boolean8;
    
        [DataMember]
        public Nullable<bool> Boolean9
        {
            get { return _boolean9; }
            set
            {
                if (_boolean9 != value)
                {
                    PublishChanged("Boolean9", _boolean9, value);
                    ChangeTracker.RecordOriginalValue("Boolean9", _boolean9);
                    _boolean9 = value;
                    OnPropertyChanged("Boolean9");
                }
            }
        }
        private Nullable<bool> _boolean9;
    
        [DataMember]
        public Nullable<bool> Boolean10
        {
            get { return _boolean10; }
            set
            {
                if (_boolean10 != value)
                {
                    PublishChanged("Boolean10", _boolean10, value);
                    ChangeTracker.RecordOriginalValue("Boolean10", _boolean10);
                    _boolean10 = value;
                    OnPropertyChanged("Boolean10");
                }
            }
        }
        private Nullable<bool> _boolean10;
    
        [DataMember]
        public Nullable<bool> Boolean11
        {
            get { return _boolean11; }
            set
            {
                if (_boolean11 != value)
                {
                    PublishChanged("Boolean11", _boolean11, value);
                    ChangeTracker.RecordOriginalValue("Boolean11", _boolean11);
                    _boolean11 = value;
                    OnPropertyChanged("Boolean11");
                }
            }
        }
        private Nullable<bool> _boolean11;
    
        [DataMember]
        public Nullable<bool> Boolean12
        {
            get { return _boolean12; }
            set
            {
                if (_boolean12 != value)
                {
                    PublishChanged("Boolean12", _boolean12, value);
                    ChangeTracker.RecordOriginalValue("Boolean12", _boolean12);
                    _boolean12 = value;
                    OnPropertyChanged("Boolean12");
                }
            }
        }
        private Nullable<bool> _boolean12;
    
        [DataMember]
        public Nullable<bool> Boolean13
        {
            get { return _boolean13; }
            set
            {
                if (_boolean13 != value)
                {
                    PublishChanged("Boolean13", _boolean13, value);
                    ChangeTracker.RecordOriginalValue("Boolean13", _boolean13);
                    _boolean13 = value;
                    OnPropertyChanged("Boolean13");
                }
            }
        }
        private Nullable<bool> _boolean13;
    
        [DataMember]
        public Nullable<bool> Boolean14
        {
            get { return _boolean14; }
            set
            {
                if (_boolean14 != value)
                {
                    PublishChanged("Boolean14", _boolean14, value);
                    ChangeTracker.RecordOriginalValue("Boolean14", _boolean14);
                    _boolean14 = value;
                    OnPropertyChanged("Boolean14");
                }
            }
        }
        private Nullable<bool> _boolean14;
    
        [DataMember]
        public Nullable<bool> Boolean15
        {
            get { return _boolean15; }
            set
            {
                if (_boolean15 != value)
                {
                    PublishChanged("Boolean15", _boolean15, value);
                    ChangeTracker.RecordOriginalValue("Boolean15", _boolean15);
                    _boolean15 = value;
                    OnPropertyChanged("Boolean15");
                }
            }
        }
        private Nullable<bool> _boolean15;
    
        [DataMember]
        public Nullable<bool> Boolean16
        {
            get { return _boolean16; }
            set
            {
                if (_boolean16 != value)
                {
                    PublishChanged("Boolean16", _boolean16, value);
                    ChangeTracker.RecordOriginalValue("Boolean16", _boolean16);
                    _boolean16 = value;
                    OnPropertyChanged("Boolean16");
                }
            }
        }
        private Nullable<bool> _boolean16;
    
        [DataMember]
        public Nullable<bool> Boolean17
        {
            get { return _boolean17; }
            set
            {
                if (_boolean17 != value)
                {
                    PublishChanged("Boolean17", _boolean17, value);
                    ChangeTracker.RecordOriginalValue("Boolean17", _boolean17);
                    _boolean17 = value;
                    OnPropertyChanged("Boolean17");
                }
            }
        }
        private Nullable<bool> _boolean17;
    
        [DataMember]
        public Nullable<bool> Boolean18
        {
            get { return _boolean18; }
            set
            {
                if (_boolean18 != value)
                {
                    PublishChanged("Boolean18", _boolean18, value);
                    ChangeTracker.RecordOriginalValue("Boolean18", _boolean18);
                    _boolean18 = value;
                    OnPropertyChanged("Boolean18");
                }
            }
        }
        private Nullable<bool> _boolean18;
    
        [DataMember]
        public Nullable<bool> Boolean19
        {
            get { return _boolean19; }
            set
            {
                if (_boolean19 != value)
                {
                    PublishChanged("Boolean19", _boolean19, value);
                    ChangeTracker.RecordOriginalValue("Boolean19", _boolean19);
                    _boolean19 = value;
                    OnPropertyChanged("Boolean19");
                }
            }
        }
        private Nullable<bool> _boolean19;
    
        [DataMember]
        public Nullable<bool> Boolean20
        {
            get { return _boolean20; }
            set
            {
                if (_boolean20 != value)
                {
                    PublishChanged("Boolean20", _boolean20, value);
                    ChangeTracker.RecordOriginalValue("Boolean20", _boolean20);
                    _boolean20 = value;
                    OnPropertyChanged("Boolean20");
                }
            }
        }
        private Nullable<bool> _boolean20;
    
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
        private Nullable<int> _createByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> CreateDate
        {
            get { return _createDate ?? DateTime.Now; }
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
        private Nullable<System.DateTime> _createDate;
    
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
        private Nullable<int> _modifyByUserID;
    
        [DataMember]
        public Nullable<System.DateTime> ModifyDate
        {
            get { return _modifyDate ?? DateTime.Now; }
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
        private Nullable<System.DateTime> _modifyDate;
    
        [DataMember]
        public string Text21
        {
            get { return _text21; }
            set
            {
                if (_text21 != value)
                {
                    PublishChanged("Text21", _text21, value);
                    ChangeTracker.RecordOriginalValue("Text21", _text21);
                    _text21 = value;
                    OnPropertyChanged("Text21");
                }
            }
        }
        private string _text21;
    
        [DataMember]
        public string Text22
        {
            get { return _text22; }
            set
            {
                if (_text22 != value)
                {
                    PublishChanged("Text22", _text22, value);
                    ChangeTracker.RecordOriginalValue("Text22", _text22);
                    _text22 = value;
                    OnPropertyChanged("Text22");
                }
            }
        }
        private string _text22;
    
        [DataMember]
        public string Text23
        {
            get { return _text23; }
            set
            {
                if (_text23 != value)
                {
                    PublishChanged("Text23", _text23, value);
                    ChangeTracker.RecordOriginalValue("Text23", _text23);
                    _text23 = value;
                    OnPropertyChanged("Text23");
                }
            }
        }
        private string _text23;
    
        [DataMember]
        public string Text24
        {
            get { return _text24; }
            set
            {
                if (_text24 != value)
                {
                    PublishChanged("Text24", _text24, value);
                    ChangeTracker.RecordOriginalValue("Text24", _text24);
                    _text24 = value;
                    OnPropertyChanged("Text24");
                }
            }
        }
        private string _text24;
    
        [DataMember]
        public string Text25
        {
            get { return _text25; }
            set
            {
                if (_text25 != value)
                {
                    PublishChanged("Text25", _text25, value);
                    ChangeTracker.RecordOriginalValue("Text25", _text25);
                    _text25 = value;
                    OnPropertyChanged("Text25");
                }
            }
        }
        private string _text25;
    
        [DataMember]
        public string Text26
        {
            get { return _text26; }
            set
            {
                if (_text26 != value)
                {
                    PublishChanged("Text26", _text26, value);
                    ChangeTracker.RecordOriginalValue("Text26", _text26);
                    _text26 = value;
                    OnPropertyChanged("Text26");
                }
            }
        }
        private string _text26;
    
        [DataMember]
        public string Text27
        {
            get { return _text27; }
            set
            {
                if (_text27 != value)
                {
                    PublishChanged("Text27", _text27, value);
                    ChangeTracker.RecordOriginalValue("Text27", _text27);
                    _text27 = value;
                    OnPropertyChanged("Text27");
                }
            }
        }
        private string _text27;
    
        [DataMember]
        public string Text28
        {
            get { return _text28; }
            set
            {
                if (_text28 != value)
                {
                    PublishChanged("Text28", _text28, value);
                    ChangeTracker.RecordOriginalValue("Text28", _text28);
                    _text28 = value;
                    OnPropertyChanged("Text28");
                }
            }
        }
        private string _text28;
    
        [DataMember]
        public string Text29
        {
            get { return _text29; }
            set
            {
                if (_text29 != value)
                {
                    PublishChanged("Text29", _text29, value);
                    ChangeTracker.RecordOriginalValue("Text29", _text29);
                    _text29 = value;
                    OnPropertyChanged("Text29");
                }
            }
        }
        private string _text29;
    
        [DataMember]
        public string Text30
        {
            get { return _text30; }
            set
            {
                if (_text30 != value)
                {
                    PublishChanged("Text30", _text30, value);
                    ChangeTracker.RecordOriginalValue("Text30", _text30);
                    _text30 = value;
                    OnPropertyChanged("Text30");
                }
            }
        }
        private string _text30;

        #endregion

        #region Navigation Properties
    
        [DataMember]
        public cParty Party
        {
            get { return _party; }
            set
            {
                if (!ReferenceEquals(_party, value))
                {
                    var previousValue = _party;
                    _party = value;
                    FixupParty(previousValue);
                    OnNavigationPropertyChanged("Party");
                }
            }
        }
        private cParty _party;
    
        [DataMember]
        public cPartyName PartyName
        {
            get { return _partyName; }
            set
            {
                if (!ReferenceEquals(_partyName, value))
                {
                    var previousValue = _partyName;
                    _partyName = value;
                    FixupPartyName(previousValue);
                    OnNavigationPropertyChanged("PartyName");
                }
            }
        }
        private cPartyName _partyName;

        #endregion

        #region ChangeTracking

        protected virtual void OnPropertyChanged(String propertyName)
        {
            if (ChangeTracker.State != ObjectState.Added && ChangeTracker.State != ObjectState.Deleted)
            {
                ChangeTracker.State = ObjectState.Modified;
            }
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged 
        {
            add { _propertyChanged += value; } 
            remove { _propertyChanged -= value; }
        }
        private event PropertyChangedEventHandler _propertyChanged;
    
        private ObjectChangeTracker _changeTracker;
    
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
            if (e.NewState == ObjectState.Deleted)
            {
                ClearNavigationProperties();
            }
        }

        #endregion

        #region Association Fixup
    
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
            Party = null;
            PartyName = null;
        }
    
        private void FixupParty(cParty previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.PartyAttributes.Contains(this))
            {
                previousValue.PartyAttributes.Remove(this);
            }
    
            if (Party != null)
            {
                if (!Party.PartyAttributes.Contains(this))
                {
                    Party.PartyAttributes.Add(this);
                }
                PartyID = Party.PartyID;
            }
            else if(!skipKeys)
            {
                PartyID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("Party")
                    && ChangeTracker.OriginalValues["Party"] == Party)
                {
                    ChangeTracker.OriginalValues.Remove("Party");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("Party", previousValue);
                }
                if (Party != null && !Party.ChangeTracker.ChangeTrackingEnabled)
                {
                    Party.StartTracking();
                }
            }
        }
    
        private void FixupPartyName(cPartyName previousValue, bool skipKeys = false)
        {
            if (IsDeserializing)
            {
                return;
            }
    
            if (previousValue != null && previousValue.PartyAttributes.Contains(this))
            {
                previousValue.PartyAttributes.Remove(this);
            }
    
            if (PartyName != null)
            {
                if (!PartyName.PartyAttributes.Contains(this))
                {
                    PartyName.PartyAttributes.Add(this);
                }
                PartyNameID = PartyName.PartyNameID;
            }
            else if(!skipKeys)
            {
                PartyNameID = null;
            }
    
            if (ChangeTracker.ChangeTrackingEnabled)
            {
                if (ChangeTracker.OriginalValues.ContainsKey("PartyName")
                    && ChangeTracker.OriginalValues["PartyName"] == PartyName)
                {
                    ChangeTracker.OriginalValues.Remove("PartyName");
                }
                else
                {
                    ChangeTracker.RecordOriginalValue("PartyName", previousValue);
                }
                if (PartyName != null && !PartyName.ChangeTracker.ChangeTrackingEnabled)
                {
                    PartyName.StartTracking();
                }
            }
        }

        public string ParentTableName { get { return null; } set { } }
        public int? ParentTableID { get { return 0; } set { } }
        #endregion

    }

}
