/*
 * Holds application templates and the types that describe their fields and options.
 * ApplicationTemplate copies itself shallowly. CourtTypeApplicationTemplate groups templates for a
 * court type as a list of lists. ApplicationTemplateItem describes one field with its question,
 * value, data type, format and options.
 */
using System;
using System.Collections.Generic;

namespace Benchmark.Core.Entities
{
    public class ApplicationTemplate : TemplateObject, ICloneable
    {
        public int General { get; set; }
        public int CourtTypeID { get; set; }
        public string ParseError { get; set; }

        /// <summary>
        /// MemberwiseClone is shallow: value fields and string references are copied, but any
        /// reference-type members stay shared with the original.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }

        /// <summary>
        /// Typed wrapper over Clone, which CourtTypeApplicationGroups.Clone uses to copy each
        /// template.
        /// </summary>
        public ApplicationTemplate CloneTemplate()
        {
            return (ApplicationTemplate)Clone();
        }
    }
    public class CourtTypeApplicationTemplate
    {
        public int CourtTypeID { get; set; }
        public DocumentTemplate DocumentTemplate { get; set; }
        public List<List<ApplicationTemplateItem>> Templates { get; set; }
    }
    public class ApplicationTemplateItem
    {
        public string FieldTableName { get; set; }
        public string FieldName { get; set; }
        public int TemplateObjectID { get; set; }
        public string FieldQuestion { get; set; }
        public string Value { get; set; }
        public string ParseError { get; set; }
        public ApplicationTemplateDataType DataTypeEnum { get; set; }
        /// <summary>
        /// Computed on each read as the name of DataTypeEnum. It has no setter.
        /// </summary>
        public string DataType { get { return DataTypeEnum.ToString(); } }
        public bool Required { get; set; }
        public List<ApplicationTemplateOption> Options { get; set; }
        public string DataFormat { get; set; }
        public bool FieldReadOnly { get; set; }
        public bool IsDocumentTemplate { get; set; }
        public string Tooltip { get; set; }
        public string CheckBoxText { get; set; }
        public List<int> OtherInputs { get; set; }
        public bool IsOtherInput { get; set; }
    }
    public class ApplicationTemplateOption
    {
        public string Description { get; set; }
        public string Value { get; set; }
    }
}
