/*
 * Defines the record shape that XmlSerializer fills from the incoming citation XML: a root
 * ZendanoEntity holding lists of drivers, offenses, officer notes and registrations. Each
 * constructor sets strings to empty, numbers to 0, flags to false and dates to DateTime.MinValue,
 * and XmlSerializer runs these parameterless constructors before assigning the elements it finds,
 * so any element missing from the XML keeps its default. ConvertFromZendano relies on these
 * defaults, for example calling Count and Split without null checks and treating DateTime.MinValue
 * as no date.
 */
using System;
using System.Collections.Generic;

namespace BrariRex
{
    public class ZendanoEntity
    {
        /// <summary>
        /// Element names in the XML must match the property names here, since no serialization
        /// attributes rename them.
        /// </summary>
        public ZendanoEntity()
        {
            CitationID = 0;
            ReportID = 0;
            AgencyCitationNumber = string.Empty;
            County= string.Empty; 
            AgencyName= string.Empty; 
            AgencyType= string.Empty; 
            DayOfWeek = 0;
            // DateTime.MinValue marks a date that is absent; ConvertFromZendano compares
            // CourtAppear against it to decide whether an appearance is required.
            CitationDate = DateTime.MinValue;
            CitationTime = 0;
            OfficerName= string.Empty; 
            OfficerID= string.Empty; 
            BadgeNumber= string.Empty; 
            OfficerRank= string.Empty; 
            TroopUnit= string.Empty; 
            LocStreet1= string.Empty; 
            LocStreet2= string.Empty; 
            LocFeet = 0;
            LocMiles = 0;
            LocDir= string.Empty;
            CourtAppear = DateTime.MinValue;
            CourtName= string.Empty; 
            CourtAdd1= string.Empty; 
            CourtAdd2= string.Empty; 
            ArrestDelivered = DateTime.MinValue;
            CompanionCitations = false;
            ViolationsSeverity= string.Empty;
            Fine = 0;
            CheckDigit= string.Empty;
            PersonalChecks = false;
            ClerkAddressName= string.Empty; 
            ClerkAddress1= string.Empty; 
            ClerkAddress2= string.Empty; 
            Fee = 0;
            AgencyNumber= string.Empty;
            Delivered = false;
            // The lists start empty, so a record without such elements still gives Count 0 and
            // ConvertFromZendano skips that block.
            CitationDrivers = new List<CitationDriver>();
            CitationOffenses = new List<CitationOffense>();
            CitationOfficerNoteses = new List<CitationOfficerNotes>();
            CitationRegistrations = new List<CitationRegistration>();
        }

        #region Properties

        public int CitationID { get; set; }
		public int ReportID { get; set; }
		public string AgencyCitationNumber { get; set; }
		public string County { get; set; }
		public string AgencyName { get; set; }
		public string AgencyType { get; set; }
		public int DayOfWeek { get; set; }
		public DateTime CitationDate { get; set; }
		public int CitationTime { get; set; }
		public string OfficerName { get; set; }
		public string OfficerID { get; set; }
		public string BadgeNumber { get; set; }
		public string OfficerRank { get; set; }
		public string TroopUnit { get; set; }
		public string LocStreet1 { get; set; }
		public string LocStreet2 { get; set; }
		public int LocFeet { get; set; }
		public int LocMiles { get; set; }
		public string LocDir { get; set; }
		public DateTime CourtAppear { get; set; }
		public string CourtName { get; set; }
		public string CourtAdd1 { get; set; }
		public string CourtAdd2 { get; set; }
		public DateTime ArrestDelivered { get; set; }
		public bool CompanionCitations { get; set; }
		public string ViolationsSeverity { get; set; }
		public decimal Fine { get; set; }
		public string CheckDigit { get; set; }
		public bool PersonalChecks { get; set; }
		public string ClerkAddressName { get; set; }
		public string ClerkAddress1 { get; set; }
		public string ClerkAddress2 { get; set; }
		public decimal Fee { get; set; }
		public string AgencyNumber { get; set; }
		public bool Delivered { get; set; }


		#endregion 
        
        /// <summary>
        /// ConvertFromZendano reads only the first item of the driver, offense and registration
        /// lists and never reads CitationOfficerNoteses.
        /// </summary>
        public List<CitationDriver> CitationDrivers { get; set; }
        public List<CitationOffense> CitationOffenses { get; set; }
        public List<CitationOfficerNotes> CitationOfficerNoteses { get; set; }
        public List<CitationRegistration> CitationRegistrations { get; set; }
    }
	
	/// <summary>
	/// One driver record; the first in the list supplies the name, address, physical and license
	/// fields of the output.
	/// </summary>
	public class CitationDriver
	{
		public CitationDriver()
		{
			CitationDriverID = 0;
			CitationID = 0;
			LastName= string.Empty; 
			FirstName= string.Empty; 
			MiddleName= string.Empty; 
			StreetAddress= string.Empty; 
			City= string.Empty; 
			State= string.Empty; 
			ZipCode= string.Empty; 
			DifferentThanDL = false;
            DOB = DateTime.MinValue;
			Race= string.Empty; 
			Gender= string.Empty; 
			Height= string.Empty; 
			DLNumber= string.Empty; 
			Ethnicity= string.Empty; 
			DLState= string.Empty; 
			Class= string.Empty; 
			CDLLicense = false;
			// A year of 0 is the unset value; ConvertFromZendano copies YearLicenseExp unchanged.
			YearLicenseExp = 0;
		}

		#region Properties

		public int CitationDriverID { get; set; }
		public int CitationID { get; set; }
		public string LastName { get; set; }
		public string FirstName { get; set; }
		public string MiddleName { get; set; }
		public string StreetAddress { get; set; }
		public string City { get; set; }
		public string State { get; set; }
		public string ZipCode { get; set; }
		public bool DifferentThanDL { get; set; }
		public DateTime DOB { get; set; }
		public string Race { get; set; }
		public string Gender { get; set; }
		public string Height { get; set; }
		public string DLNumber { get; set; }
		public string Ethnicity { get; set; }
		public string DLState { get; set; }
		public string Class { get; set; }
		public bool CDLLicense { get; set; }
		public int YearLicenseExp { get; set; }

		#endregion 
	}
	
	/// <summary>
	/// One offense record; its speeds stay strings so that empty or "-1" can be mapped to "0"
	/// during conversion.
	/// </summary>
	public class CitationOffense
	{
		public CitationOffense()
		{
			CitationOffenseID = 0;
			CitationID = 0;
			MPH= string.Empty; 
			MPHPosted= string.Empty; 
			BAL = 0;
			Comments1= string.Empty; 
			AggressiveDriving = false;
			StatuteSection= string.Empty;
			Crash = false;
			PropDam = false;
			PropDamAmount = 0;
			InjuryToAnother = false;
			SeriousInjuryToAnother = false;
			Fatal = false;
			RedLightStopSign = false;
		}

		#region Properties

		public int CitationOffenseID { get; set; }
		public int CitationID { get; set; }
		public string MPH { get; set; }
		public string MPHPosted { get; set; }
		/// <summary>
		/// Compared against 8 during conversion, so the unit given in the XML decides the outcome
		/// of that flag.
		/// </summary>
		public decimal BAL { get; set; }
		public string Comments1 { get; set; }
		public bool AggressiveDriving { get; set; }
		public string StatuteSection { get; set; }
		public bool Crash { get; set; }
		public bool PropDam { get; set; }
		public decimal PropDamAmount { get; set; }
		public bool InjuryToAnother { get; set; }
		public bool SeriousInjuryToAnother { get; set; }
		public bool Fatal { get; set; }
		public bool RedLightStopSign { get; set; }

		#endregion 
	}
	
	/// <summary>
	/// Holds only its two IDs, so XmlSerializer ignores any other note content present in the XML.
	/// </summary>
	public class CitationOfficerNotes
	{
		public CitationOfficerNotes()
		{
			CitationOfficerNotesID = 0;
			CitationID = 0;
		}

		#region Properties

		public int CitationOfficerNotesID { get; set; }
		public int CitationID { get; set; }

		#endregion 
	}
	
	/// <summary>
	/// One vehicle record; a year of 0 from this constructor becomes an empty string during
	/// conversion.
	/// </summary>
	public class CitationRegistration
	{
		public CitationRegistration()
		{
			CitationRegistrationID = 0;
			CitationID = 0;
			CommMtrVeh = false;
			HazMat = false;
			YearVeh = 0;
			MakeVeh= string.Empty; 
			StyleVeh= string.Empty; 
			ColorVeh= string.Empty; 
			LicenseNumber= string.Empty; 
			LicenseState= string.Empty; 
			YearTagExp = 0;
			Pass16Checkbox = false;
			McycleCheckbox = false;
		}

		#region Properties

		public int CitationRegistrationID { get; set; }
		public int CitationID { get; set; }
		public bool CommMtrVeh { get; set; }
		public bool HazMat { get; set; }
		public int YearVeh { get; set; }
		public string MakeVeh { get; set; }
		public string StyleVeh { get; set; }
		public string ColorVeh { get; set; }
		public string LicenseNumber { get; set; }
		public string LicenseState { get; set; }
		public int YearTagExp { get; set; }
		public bool Pass16Checkbox { get; set; }
		public bool McycleCheckbox { get; set; }

		#endregion 
	}
}
