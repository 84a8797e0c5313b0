using System;
namespace FENRIZA.Utilities.eFile
{
    /// <summary>
    /// This is the Person Definition
    /// </summary>
    public class Person
    {
        /// <summary>
        /// Identifies the Unique Identifier for the party
        /// </summary>
        public string Id { get; set; }
        /// <summary>
        /// Honorific Title or Prefix
        /// </summary>
        public string Prefix { get; set; }
        /// <summary>
        /// First Name
        /// </summary>
        public string GivenName { get; set; }
        /// <summary>
        /// Middle Name
        /// </summary>
        public string MiddleName { get; set; }
        /// <summary>
        /// Last Name
        /// </summary>
        public string SurName { get; set; }
        /// <summary>
        /// Generation Identifier or Suffix
        /// </summary>
        public string Suffix { get; set; }
        /// <summary>
        /// Previous Last Name if different
        /// </summary>
        public string MaidenName { get; set; }
        public string FullName { get; set; }
        public string ePortalId { get; set; }

        //
        // Summary:
        //     Street or Post Office Box does not include the secondary address line. This
        //     field holds the first address line.
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string ZipCode { get; set; }
        public string FullAddress { get; set; }
        //
        // Summary:
        //     This fiel contains the country identifier that is used by the US Post Office
        //     for an address that is outside the continental United States. If the address is
        //     in the continental United States do not send any data in this field. It may
        //     contain a valid value in <building/> or <addressLine>.
        // Returns:
        //     Returns a value from the OASIS Code List - Country cl0002.xml
        public string Country { get; set; }
        public string PhoneNumber { get; set; }
        public string PhoneType { get; set; }
        public string Extension { get; set; }
        public string EmailAddress { get; set; }
        /// <summary>
        /// SSN
        /// </summary>
        public string TaxIdentification { get; set; }
        public string DriversLicenseNumber { get; set; }
        public string DriverLicenseExpirationYear { get; set; }
        public string DriverLicenseState { get; set; }
        public string DriverLicenseClass { get; set; }
        public string BadgeNumber { get; set; }
        public string Height { get; set; }
        public string Weight { get; set; }
        public string Gender { get; set; }
        public string Race { get; set; }
        public string Ethnicity { get; set; }
        public string EyeColor { get; set; }
        public string HairColor { get; set; }
        public Nullable<System.DateTime> DateOfBirth { get; set; }
        public string FDLE { get; set; }
        public string DOC { get; set; }
        public string FBI { get; set; }
        public string Inmate { get; set; }
        public bool Business
        {
            get
            {
                return !string.IsNullOrEmpty(UnitId) && !string.IsNullOrWhiteSpace(UnitId);
            }
        }
        public string UnitId { get; set; }
        public string UnitName { get; set; }
        public string Role { get; set; }
        public string PartyCode { get; set; }
        public string LanguageCode { get; set; }
        public string IsOfficer { get; set; } 
    }
}
