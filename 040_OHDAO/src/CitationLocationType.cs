namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0")]
    [System.Xml.Serialization.XmlRootAttribute("CitationIssuedLocation", Namespace="http://citations.example/NIEM/eCitation/CitationExchange-Extension/1.0", IsNullable=false)]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CitationLocationType : LocationType {
        private HighwayType locationAddressHighwayField;

        private RoadType locationRoadTypeCodeField;

        private DirectionCodeType locationDirectionTypeCodeField;

        private RoadType locationReferenceRoadTypeCodeField;

        private @string locationReferenceHighwayGeoCodeField;

        private @string locationReferenceStreetField;

        private @string cityVillageTownshipCodeField;

        private @string fIPSCodeField;

        private @string numberOfLanesField;

        private @string locationCountyField;

        /// <remarks/>
        public HighwayType LocationAddressHighway
        {
            get
            {
                return this.locationAddressHighwayField;
            }
            set
            {
                this.locationAddressHighwayField = value;
            }
        }

        /// <remarks/>
        public RoadType LocationRoadTypeCode
        {
            get
            {
                return this.locationRoadTypeCodeField;
            }
            set
            {
                this.locationRoadTypeCodeField = value;
            }
        }

        /// <remarks/>
        public DirectionCodeType LocationDirectionTypeCode
        {
            get
            {
                return this.locationDirectionTypeCodeField;
            }
            set
            {
                this.locationDirectionTypeCodeField = value;
            }
        }

        /// <remarks/>
        public RoadType LocationReferenceRoadTypeCode
        {
            get
            {
                return this.locationReferenceRoadTypeCodeField;
            }
            set
            {
                this.locationReferenceRoadTypeCodeField = value;
            }
        }

        /// <remarks/>
        public @string LocationReferenceHighwayGeoCode
        {
            get
            {
                return this.locationReferenceHighwayGeoCodeField;
            }
            set
            {
                this.locationReferenceHighwayGeoCodeField = value;
            }
        }

        /// <remarks/>
        public @string LocationReferenceStreet
        {
            get
            {
                return this.locationReferenceStreetField;
            }
            set
            {
                this.locationReferenceStreetField = value;
            }
        }

        /// <remarks/>
        public @string CityVillageTownshipCode
        {
            get
            {
                return this.cityVillageTownshipCodeField;
            }
            set
            {
                this.cityVillageTownshipCodeField = value;
            }
        }

        /// <remarks/>
        public @string FIPSCode
        {
            get
            {
                return this.fIPSCodeField;
            }
            set
            {
                this.fIPSCodeField = value;
            }
        }

        /// <remarks/>
        public @string NumberOfLanes
        {
            get
            {
                return this.numberOfLanesField;
            }
            set
            {
                this.numberOfLanesField = value;
            }
        }

        /// <remarks/>
        public @string LocationCounty
        {
            get
            {
                return this.locationCountyField;
            }
            set
            {
                this.locationCountyField = value;
            }
        }
    }
}
