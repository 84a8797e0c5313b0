using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One text replacement for a screen element (a row of Web_GetPersistText, table tblPersistText).
	/// </summary>
	[Serializable]
	[DataContract]
	public class PersistText : Benchmark.Core.BaseItem<PersistText>
	{
		[DataMember] public int PersistTextID { get; set; }
		[DataMember] public string FormName { get; set; }
		[DataMember] public string ParentName { get; set; }
		[DataMember] public string ParentContainerName { get; set; }
		[DataMember] public string ControlName { get; set; }
		[DataMember] public string ControlType { get; set; }
		[DataMember] public string ElementName { get; set; }
		[DataMember] public string TextReplacement { get; set; }
		[DataMember] public bool Hidden { get; set; }
	}
}
