/*
 * Holds a person's physical description as an XML root element in the jxdm 3.0.3 namespace for
 * XmlSerializer. All six values are plain strings with pass-through accessors, so nothing here
 * parses, converts or checks them. Each element is named after its property.
 */
namespace IXDALIX
{
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true, Namespace = "http://www.it.ojp.gov/jxdm/3.0.3")]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "http://www.it.ojp.gov/jxdm/3.0.3", IsNullable = false)]
    public partial class PersonPhysicalDetails
    {

        /// <summary>
        /// Height and weight are kept as text, so units and number format are whatever the caller
        /// supplies, and no arithmetic can be done on them without parsing.
        /// </summary>
        private string personHeightMeasureField;

        private string personWeightMeasureField;

        /// <summary>
        /// Eye colour, hair colour and sex are codes, but nothing here limits them to a code list.
        /// </summary>
        private string personEyeColorCodeField;

        private string personHairColorCodeField;

        private string personSexCodeField;

        /// <summary>
        /// Unlike the codes above, race is held as free text.
        /// </summary>
        private string personRaceTextField;

        public string PersonHeightMeasure
        {
            get
            {
                return this.personHeightMeasureField;
            }
            set
            {
                this.personHeightMeasureField = value;
            }
        }

        public string PersonWeightMeasure
        {
            get
            {
                return this.personWeightMeasureField;
            }
            set
            {
                this.personWeightMeasureField = value;
            }
        }

        public string PersonEyeColorCode
        {
            get
            {
                return this.personEyeColorCodeField;
            }
            set
            {
                this.personEyeColorCodeField = value;
            }
        }

        public string PersonHairColorCode
        {
            get
            {
                return this.personHairColorCodeField;
            }
            set
            {
                this.personHairColorCodeField = value;
            }
        }

        public string PersonSexCode
        {
            get
            {
                return this.personSexCodeField;
            }
            set
            {
                this.personSexCodeField = value;
            }
        }

        public string PersonRaceText
        {
            get
            {
                return this.personRaceTextField;
            }
            set
            {
                this.personRaceTextField = value;
            }
        }
    }

}
