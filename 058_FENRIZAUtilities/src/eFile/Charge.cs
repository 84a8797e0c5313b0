using System;
namespace FENRIZA.Utilities.eFile
{
    public class Charge
    {
        /// <summary>
        /// This is the order in which the statutes should appear in the group.
        /// </summary>
        public int Sequence { get; set; }
        /// <summary>
        /// The statute that was violated by the person as a string.  e.g. If the statute governs CONTEMPT OF COURT FIRST OFFENSE then the value is CONTEMPT.
        /// </summary>
        public string StatuteCodeId { get; set; }
        /// <summary>
        /// The complete description of the charge being filed with the court.
        /// </summary>
        public string StatuteDescription { get; set; }
        /// <summary>
        /// The number of the statute that is attached to the charge.  e.g. If this Charge is for CONTEMPT OF COURT FIRST OFFENSE then the value would be 843.03(1i)(a)
        /// </summary>
        public string StatuteNumber { get; set; }
        public int StatuteId { get; set; }
        public int CaseTypeId { get; set; }
        public int CourtTypeId { get; set; }
        /// <summary>
        /// The number that was assigned by the jail that booked the defendant for this charge.  
        /// This must be the unique identifier for the jail that booked the defendant and  it must have the jail identifier embedded in the booking number or reference number.  
        /// This value could be used to find our bonds that could be attached to the case.
        /// </summary>
        public string BookingNumber { get; set; }
        public string ChargeStatus { get; set; }
        public DateTime StatusDate { get; set; }
        /// <summary>
        /// This indicates that the charge is the most severe for the defendant.  
        /// There is only one highest charge per defendant independent of the number of charges that the defendant has filed on the documentFiled.
        /// </summary>
        public bool HighestCharge { get; set; }
        /// <summary>
        /// Indicates if the charge is a Felony.  There are degrees of the charge on the Statutes.xml file that need to be moved to ERIS which will correctly identify the case with the correct type and level.  For instance Manslaugher is a Felony, a Capital Felony and Vehicular Manslaugher if the defendant was operating a vehicle is a First Degree Felony.  
        /// This field is to identify the "here and now" charge and SHOULD AGREE with the degree we xreference in the "statutes.xml" table.
        ///  This means that Reopen Charges must have this checked as well.
        /// </summary>
        public bool Felony { get; set; }
        public bool ReasonForArrest { get; set; }
        /// <summary>
        /// This is the number that was applied to the defendant to keep track of the defendant.  
        /// If this is known this will override the reference number that appears above.  
        /// It appears that a filer could make a mistake and have the wrong reference number that was assigned for a particular individual.  
        /// The filer will still have this number on the citation to verify that the defendant they are filing the charges against is the correct defendant.
        /// 
        /// Note: The ObtsNumber is in addition to the Warrant Number.
        /// </summary>
        public string ObtsNumber { get; set; }
        public string ArrestingCaseNumber { get; set; }
        public string ReopenReasonCode { get; set; }
        public string RearrestReasonCode { get; set; }
        public string ArrestLocation { get; set; }
        public bool IgnoreCharge { get; set; }
        /// <summary>
        /// The unique identifier for the arresting agency. This will be used to find paperwork that may or may not get filed with a filing within ERIS. This will be tough if the filing is a reopen, as there will be no new documentation.
        /// </summary>
        public string RefNumber { get; set; }
        public string ComplaintNumber { get; set; }
        /// <summary>
        /// The Citation Number for the violation that the person was cited for and wanted to be taken into custody.  
        /// This would be included with a citation and a complaint being filed with the court system.
        /// </summary>
        public string CitationNumber { get; set; }
        /// <summary>
        /// The complete description of the Violation the defendant was alleged to have violated.
        /// </summary>
        public string OffenseDescription { get; set; }
        /// <summary>
        /// The Bond amount requested during the Intitial Bond Hearing by the presenting Law Enforcement Agency.
        /// </summary>
        public Decimal BondAmount { get; set; }
        /// <summary>
        /// The Warrant Number of the Charge
        /// </summary>
        public string WarrantNumber { get; set; }
    }
}
