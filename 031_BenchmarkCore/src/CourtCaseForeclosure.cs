/*
 * Record of foreclosure details for a case: property identification, loan and deed-of-trust data,
 * sale and deadline dates, publication and bankruptcy details, and bid and deficiency amounts. The
 * class is a DataContract but none of its own properties is a DataMember, so data contract
 * serialization carries only the inherited BaseItem members, while the JavaScriptSerializer-based
 * ToJson writes every public property.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    [Serializable]
	[DataContract]
	public partial class CourtCaseForeclosure : BaseItem<CourtCaseForeclosure>
	{

		public string PropertyAddress{ get; set; } 

		public string County{ get; set; } 

		public string CountyParcelNumber{ get; set; } 

		public string StateParcelNumber{ get; set; } 

		public string Subdivision{ get; set; } 

		public string PropertyType{ get; set; } 

		public int CaseDocketID{ get; set; } 

		public string LegalDescription{ get; set; } 

		public bool Portion{ get; set; } 

		public string BreachStatement{ get; set; } 

		public string LoanType{ get; set; } 

		public string LoanNumber{ get; set; } 

		public decimal InterestRate{ get; set; } 

		public decimal OriginalNoteAmount{ get; set; } 

		public decimal UnpaidPrincipalBalance{ get; set; } 

		public string AttorneyFileNumber{ get; set; } 

		/// <summary>
		/// DateTime fields are non-nullable, so a date that was never set is DateTime.MinValue.
		/// </summary>
		public DateTime DateOfDeedOfTrust{ get; set; } 

		public string ReceptionNumber{ get; set; } 

		public DateTime RecordingDate{ get; set; } 

		public string ReRecordings{ get; set; } 

		public DateTime OriginalSaleDate{ get; set; } 

		public DateTime CurrentSaleDate{ get; set; } 

		public DateTime MaxSaleDate{ get; set; } 

		public DateTime IntentToRedeemDeadline{ get; set; } 

		public DateTime IntentToCureDeadline{ get; set; } 

		/// <summary>
		/// Publications, Bankruptcies and ReRecordings are single strings and are not parsed here.
		/// </summary>
		public string Publications{ get; set; } 

		public string Bankruptcies{ get; set; } 

		public bool ProofOfPublication{ get; set; } 

		public decimal WrittenBid{ get; set; } 

		public decimal Deficiency{ get; set; } 

		public DateTime BankruptcyFileDate{ get; set; } 

		public DateTime BankruptcyReliefOfStayDate{ get; set; } 

		public string Publisher {get;set;}
		
	}
}
