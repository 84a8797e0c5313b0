/*
 * Describes one template field's layout, lookup and display settings. The class is a
 * [DataContract] but no property carries [DataMember], so DataContractSerializer writes none of
 * them. [Serializable] still lets BinaryFormatter copy the backing fields.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class TemplateObject
    {
        public int TemplateId { get; set; }
        public int TemplateObjectId { get; set; }
        public string FieldTableName { get; set; }
        public string FieldName { get; set; }
        public string FieldQuestion { get; set; }
        /// <summary>
        /// Row and column sequences are ints with no range check; ordering by them is left to
        /// callers.
        /// </summary>
        public int RowSequence { get; set; }
        public string FieldValue { get; set; }
        public string ObjectType { get; set; }
        public string DisplayClass { get; set; }
        public string DisplayFieldName { get; set; }
        public string DisplayValueField { get; set; }
        public string DisplayDescriptionField { get; set; }
        public string DisplayFilter { get; set; }
        public int ColumnSequence { get; set; }
        public string LookupClass { get; set; }
        public string LookupValueField { get; set; }
        public string LookupColumns { get; set; }
        /// <summary>
        /// IsRequired, FieldReadOnly and FieldVisible all start false until assigned.
        /// </summary>
        public bool IsRequired { get; set; }
        public bool FieldReadOnly { get; set; }
        public bool FieldVisible { get; set; }
        public string DefaultValue { get; set; }
        public string DataFormat { get; set; }
        public string ComboListValue { get; set; }
        public string TooltipText { get; set; }
        public string RowStyle { get; set; }
    }
}
