/*
 * Data contract record of one intervention entry for a case charge, with date, type, description
 * and decimal Hours. Every member sets EmitDefaultValue = true, the attribute's default, so zero
 * IDs, DateTime.MinValue dates and null strings are still written.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    [Serializable]
	[DataContract]
	public partial class CaseChargeProbationDosage : BaseItem<CaseChargeProbationDosage> 
	{
		[DataMember(EmitDefaultValue = true)]
		public int CaseChargeProbationDosageID{ get; set; } 
		
		[DataMember(EmitDefaultValue = true)]
		public int CaseChargeID{ get; set; } 
		
		[DataMember(EmitDefaultValue = true)]
		public DateTime InterventionDate{ get; set; } 
		
		[DataMember(EmitDefaultValue = true)]
		public string InterventionType{ get; set; } 
		
		[DataMember(EmitDefaultValue = true)]
		public decimal Hours{ get; set; } 
		
		[DataMember(EmitDefaultValue = true)]
		public string InterventionDescription{ get; set; } 
	}
}
