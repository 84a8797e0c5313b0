// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/DocumentTemplateFieldAndValue.cs
namespace Benchmark.Core
{
    using System;
    using System.Xml.Serialization;
    using System.Runtime.Serialization;

    /// <summary>
    /// One template field with its value and flags, held in
    /// DocumentTemplateInformation.SingleValues.
    /// </summary>
    [Serializable]
    [DataContract]
    public class DocumentTemplateFieldAndValue : BaseItem<DocumentTemplateFieldAndValue>
    {
        [DataMember]
        public string Display { get; set; }
        [DataMember]
        public string Field { get; set; }
        [DataMember]
        public string Value { get; set; }

        /// <summary>
        /// This field used to be a flag that stated on save or get they should sign.
        /// </summary>
        [DataMember]
        public bool CurrentUserSignature { get; set; }
        /// <summary>
        /// This field is set if not in the list of single fields
        /// </summary>
        [DataMember]
        public bool AnySignature { get; set; }

        /// <summary>
        /// This field used to be a flag that stated on save or get they should sign.
        /// </summary>
        [DataMember]
        public bool Sign { get; set; }

        [DataMember]
        public bool Hidden { get; set; }

        /// <summary>
        /// Will not save in the XmlDocument
        /// </summary>
        [XmlIgnore]
        public bool SpecialField { get; set; }

        [DataMember]
        public bool UseDocketCode { get; set; }

        [DataMember]
        public string Key { get; set; }
        [DataMember]
        public string QueryFieldName { get; set; }

        [DataMember]
        public DocumentTemplateField TemplateField { get; set; }

        /// <summary>
        /// Not serialized by JavaScriptSerializer, because a delegate cannot be sent. It also has
        /// no DataMember, so it is lost over the data contract.
        /// </summary>
        [System.Web.Script.Serialization.ScriptIgnore]
        public Func<string, string> GetValue { get; set; }

        [DataMember]
        public string FieldType { get; set; }
        /// <summary>
        /// Falls back to String when FieldType is null or not an exact FieldType member name.
        /// ScriptIgnore keeps it out of JavaScriptSerializer output, which carries only the raw
        /// FieldType text.
        /// </summary>
        [System.Web.Script.Serialization.ScriptIgnore]
        public FieldType Type
        {
            get
            {
                var result = Benchmark.Core.FieldType.String;
                if (FieldType != null && Enum.IsDefined(typeof(FieldType), FieldType))
                {
                    result = (Benchmark.Core.FieldType)Enum.Parse(typeof(FieldType), FieldType);
                }
                return result;
            }
        }
    }
}
