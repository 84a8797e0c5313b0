/*
 * Pairs a template question for a case party with the whole party attribute row that stores its
 * answer, as a flat data contract with no logic of its own. Every property carries DataMember, so
 * DataContractSerializer moves all 119 members each way, including the 109 value slots that
 * FieldName does not point at. Value-type slots cannot be null: an unset Integer, Money, Date or
 * Boolean slot arrives as 0, 0m, DateTime.MinValue or false.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One additional attribute of a case party (a row of the case party's additional attributes):
	/// the template object that asks for it and the party attribute row (tblPartyAttribute) it is
	/// stored in. FieldName names the column of that row (Text1..Text30, Integer1..Integer20,
	/// Money1..Money20, Date1..Date20, Boolean1..Boolean20) that holds the value; callers read it by
	/// that name.
	/// </summary>
	[Serializable]
	[DataContract]
	public class TemplateObjectRetrieve : Benchmark.Core.BaseItem<TemplateObjectRetrieve>
	{
		/// <summary>
		/// Id of the template; 0 when never assigned, since an int has no null.
		/// </summary>
		[DataMember] public int TemplateId { get; set; }
		/// <summary>
		/// Id of the template object that asks the question; it travels apart from
		/// PartyAttributeID, which locates the stored answer instead.
		/// </summary>
		[DataMember] public int TemplateObjectId { get; set; }
		/// <summary>
		/// Table name kept as plain text; no member here checks it against PartyAttributeID or the
		/// slot names.
		/// </summary>
		[DataMember] public string FieldTableName { get; set; }
		/// <summary>
		/// Must match a property name below exactly as declared: "Money3" selects Money3, while
		/// "Text31" or "Integer21" matches no member, because the slots stop at Text30 and
		/// Integer20.
		/// </summary>
		[DataMember] public string FieldName { get; set; }
		/// <summary>
		/// Question text for this object; null when not supplied, as with every string member here.
		/// </summary>
		[DataMember] public string FieldQuestion { get; set; }
		/// <summary>
		/// Object type as free text with no enum behind it, so any value passes through
		/// serialization unchanged.
		/// </summary>
		[DataMember] public string ObjectType { get; set; }
		/// <summary>
		/// Plain int, 0 when unset; nothing in this type orders or groups rows by it.
		/// </summary>
		[DataMember] public int RowSequence { get; set; }
		/// <summary>
		/// Key of the attribute row whose slots follow; 0 when unset, which this type cannot tell
		/// apart from a stored 0.
		/// </summary>
		[DataMember] public int PartyAttributeID { get; set; }
		/// <summary>
		/// Party the attribute row belongs to; 0 when unset.
		/// </summary>
		[DataMember] public int PartyID { get; set; }
		/// <summary>
		/// Thirty text slots, Text1 to Text30. These are the only slots that can be null, so only
		/// for text does an unset value differ from an empty or zero one.
		/// </summary>
		[DataMember] public string Text1 { get; set; }
		[DataMember] public string Text2 { get; set; }
		[DataMember] public string Text3 { get; set; }
		[DataMember] public string Text4 { get; set; }
		[DataMember] public string Text5 { get; set; }
		[DataMember] public string Text6 { get; set; }
		[DataMember] public string Text7 { get; set; }
		[DataMember] public string Text8 { get; set; }
		[DataMember] public string Text9 { get; set; }
		[DataMember] public string Text10 { get; set; }
		[DataMember] public string Text11 { get; set; }
		[DataMember] public string Text12 { get; set; }
		[DataMember] public string Text13 { get; set; }
		[DataMember] public string Text14 { get; set; }
		[DataMember] public string Text15 { get; set; }
		[DataMember] public string Text16 { get; set; }
		[DataMember] public string Text17 { get; set; }
		[DataMember] public string Text18 { get; set; }
		[DataMember] public string Text19 { get; set; }
		[DataMember] public string Text20 { get; set; }
		[DataMember] public string Text21 { get; set; }
		[DataMember] public string Text22 { get; set; }
		[DataMember] public string Text23 { get; set; }
		[DataMember] public string Text24 { get; set; }
		[DataMember] public string Text25 { get; set; }
		[DataMember] public string Text26 { get; set; }
		[DataMember] public string Text27 { get; set; }
		[DataMember] public string Text28 { get; set; }
		[DataMember] public string Text29 { get; set; }
		[DataMember] public string Text30 { get; set; }
		/// <summary>
		/// Twenty Int32 slots, Integer1 to Integer20, holding -2147483648 to 2147483647; an unset
		/// slot reads 0, the same as a stored 0.
		/// </summary>
		[DataMember] public int Integer1 { get; set; }
		[DataMember] public int Integer2 { get; set; }
		[DataMember] public int Integer3 { get; set; }
		[DataMember] public int Integer4 { get; set; }
		[DataMember] public int Integer5 { get; set; }
		[DataMember] public int Integer6 { get; set; }
		[DataMember] public int Integer7 { get; set; }
		[DataMember] public int Integer8 { get; set; }
		[DataMember] public int Integer9 { get; set; }
		[DataMember] public int Integer10 { get; set; }
		[DataMember] public int Integer11 { get; set; }
		[DataMember] public int Integer12 { get; set; }
		[DataMember] public int Integer13 { get; set; }
		[DataMember] public int Integer14 { get; set; }
		[DataMember] public int Integer15 { get; set; }
		[DataMember] public int Integer16 { get; set; }
		[DataMember] public int Integer17 { get; set; }
		[DataMember] public int Integer18 { get; set; }
		[DataMember] public int Integer19 { get; set; }
		[DataMember] public int Integer20 { get; set; }
		/// <summary>
		/// Twenty decimal slots; decimal keeps base-10 amounts exact, so 0.1 + 0.2 gives 0.3 here,
		/// where double would give 0.30000000000000004.
		/// </summary>
		[DataMember] public decimal Money1 { get; set; }
		[DataMember] public decimal Money2 { get; set; }
		[DataMember] public decimal Money3 { get; set; }
		[DataMember] public decimal Money4 { get; set; }
		[DataMember] public decimal Money5 { get; set; }
		[DataMember] public decimal Money6 { get; set; }
		[DataMember] public decimal Money7 { get; set; }
		[DataMember] public decimal Money8 { get; set; }
		[DataMember] public decimal Money9 { get; set; }
		[DataMember] public decimal Money10 { get; set; }
		[DataMember] public decimal Money11 { get; set; }
		[DataMember] public decimal Money12 { get; set; }
		[DataMember] public decimal Money13 { get; set; }
		[DataMember] public decimal Money14 { get; set; }
		[DataMember] public decimal Money15 { get; set; }
		[DataMember] public decimal Money16 { get; set; }
		[DataMember] public decimal Money17 { get; set; }
		[DataMember] public decimal Money18 { get; set; }
		[DataMember] public decimal Money19 { get; set; }
		[DataMember] public decimal Money20 { get; set; }
		/// <summary>
		/// Twenty DateTime slots; an unset one holds DateTime.MinValue rather than null and is
		/// serialized as that value.
		/// </summary>
		[DataMember] public DateTime Date1 { get; set; }
		[DataMember] public DateTime Date2 { get; set; }
		[DataMember] public DateTime Date3 { get; set; }
		[DataMember] public DateTime Date4 { get; set; }
		[DataMember] public DateTime Date5 { get; set; }
		[DataMember] public DateTime Date6 { get; set; }
		[DataMember] public DateTime Date7 { get; set; }
		[DataMember] public DateTime Date8 { get; set; }
		[DataMember] public DateTime Date9 { get; set; }
		[DataMember] public DateTime Date10 { get; set; }
		[DataMember] public DateTime Date11 { get; set; }
		[DataMember] public DateTime Date12 { get; set; }
		[DataMember] public DateTime Date13 { get; set; }
		[DataMember] public DateTime Date14 { get; set; }
		[DataMember] public DateTime Date15 { get; set; }
		[DataMember] public DateTime Date16 { get; set; }
		[DataMember] public DateTime Date17 { get; set; }
		[DataMember] public DateTime Date18 { get; set; }
		[DataMember] public DateTime Date19 { get; set; }
		[DataMember] public DateTime Date20 { get; set; }
		/// <summary>
		/// Twenty bool slots; false both when the answer is no and when the slot was never set, so
		/// the two cases look the same after serialization.
		/// </summary>
		[DataMember] public bool Boolean1 { get; set; }
		[DataMember] public bool Boolean2 { get; set; }
		[DataMember] public bool Boolean3 { get; set; }
		[DataMember] public bool Boolean4 { get; set; }
		[DataMember] public bool Boolean5 { get; set; }
		[DataMember] public bool Boolean6 { get; set; }
		[DataMember] public bool Boolean7 { get; set; }
		[DataMember] public bool Boolean8 { get; set; }
		[DataMember] public bool Boolean9 { get; set; }
		[DataMember] public bool Boolean10 { get; set; }
		[DataMember] public bool Boolean11 { get; set; }
		[DataMember] public bool Boolean12 { get; set; }
		[DataMember] public bool Boolean13 { get; set; }
		[DataMember] public bool Boolean14 { get; set; }
		[DataMember] public bool Boolean15 { get; set; }
		[DataMember] public bool Boolean16 { get; set; }
		[DataMember] public bool Boolean17 { get; set; }
		[DataMember] public bool Boolean18 { get; set; }
		[DataMember] public bool Boolean19 { get; set; }
		[DataMember] public bool Boolean20 { get; set; }
	}
}
