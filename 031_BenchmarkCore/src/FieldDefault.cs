using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Field settings of one column (a row of Web_GetFieldDefaults for a table). eFileValidation reads FieldName and FieldType ("String", "Int32", "Decimal" or "DateTime").
	/// </summary>
	[Serializable]
	[DataContract]
	public class FieldDefault : Benchmark.Core.BaseItem<FieldDefault>
	{
		[DataMember] public int FieldDefaultID { get; set; }
		[DataMember] public string FieldTableName { get; set; }
		[DataMember] public string FieldName { get; set; }
		[DataMember] public string FieldQuestion { get; set; }
		[DataMember] public bool IsRequired { get; set; }
		[DataMember] public bool FieldReadOnly { get; set; }
		[DataMember] public bool FieldVisible { get; set; }
		[DataMember] public string DefaultValue { get; set; }
		[DataMember] public string ComboListValue { get; set; }
		[DataMember] public string ToolTipText { get; set; }
		[DataMember] public string FieldType { get; set; }
		[DataMember] public string FieldFormat { get; set; }
		[DataMember] public string ValidationConditions { get; set; }
		[DataMember] public int DisplayOrder { get; set; }
	}
}
