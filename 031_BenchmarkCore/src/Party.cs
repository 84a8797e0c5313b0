/*
 * Represents a person or business involved in court cases as a serializable record. It holds
 * identity, physical description, contact and custody details, plus related collections for
 * addresses, names, images, charges, events, fees and cases. The constructor sets many name,
 * address and description strings to empty text, and field initializers create the collections
 * behind the collection properties. DisplayName, DisplayAddress, DOBstring,
 * CustodyLocationDescription and ShowAllDetail derive text or flags on each read and discard
 * assigned values. Members without DataMember, such as Addresses, CaseFees, CaseId and UserLogin,
 * are left out of DataContract serialization.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class Party : BaseItem<Party>
    {
        private PartyAddresses _addresses = new PartyAddresses();
        private PartyCaseCharges _caseCharges = new PartyCaseCharges();
        private PartyCaseEvents _caseEvents = new PartyCaseEvents();
        private PartyCaseFees _caseFees = new PartyCaseFees();
        private CaseSearchResults _cases = new CaseSearchResults();
        /// <summary>
        /// Backs DateOfBirth as free text, separate from the DOB DateTime; changing one does not
        /// update the other.
        /// </summary>
        private string _dateOfBirth = string.Empty;
        private PartyImages _images = new PartyImages();
        private PartyNames _names = new PartyNames();
        /// <summary>
        /// Backs DateOfDeath as free text, separate from the DOD DateTime.
        /// </summary>
        private string _dateOfDeath = string.Empty;

        /// <summary>
        /// Sets these strings to "" so the display members start from empty text rather than null;
        /// other strings, such as Country, Phone, Gender and PrimaryPartyType, stay null until
        /// assigned.
        /// </summary>
        public Party()
        {
            FirstName = "";
            LastOrBusinessName = "";
            MiddleName = "";
            SuffixName = "";
            PrefixName = "";
            Address1 = "";
            Address2 = "";
            City = "";
            State = "";
            Zip = "";
            SSN = "";
            Race = "";
            Height = "";
            Weight = "";
            EmailAddress = "";
            HairColor = "";
            EyeColor = "";
            CustodyLocation = "";
        }

        /// <summary>
        /// Reports PartyId as the base item ID; assignments to BaseItemID are discarded, so the ID
        /// changes only through PartyId.
        /// </summary>
        public override int BaseItemID { get { return PartyId; } set { } }

        public bool ShowCasePartyAttributes { get; set; }

        /// <summary>
        /// Not initialized, so it is null until assigned.
        /// </summary>
        public List<TemplateObject> AdditionalAttributes { get; set; }

        public string AddressType { get; set; }

        public int CaseId { get; set; }

        public int CasePartyId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Address1 { get; set; }

        [DataMember]
        public bool ConfidentialAddress { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Address2 { get; set; }

        public string UserLogin { get; set; }

        #region Aliases

        public PartyAddresses Addresses
        {
            get { return _addresses; }
            set { _addresses = value; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string BarNumber { get; set; }

        public PartyCaseCharges CaseCharges
        {
            get { return _caseCharges; }
            set { _caseCharges = value; }
        }

        public PartyCaseEvents CaseEvents
        {
            get { return _caseEvents; }
            set { _caseEvents = value; }
        }

        public PartyCaseFees CaseFees
        {
            get { return _caseFees; }
            set { _caseFees = value; }
        }

        [DataMember(EmitDefaultValue = true)]
        public CourtCasePartyType CasePartyType { get; set; }

        [DataMember]
        public string PartyType { get; set; }

        public CaseSearchResults Cases
        {
            get { return _cases; }
            set { _cases = value; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string City { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Country { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string CountryCode { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string CustodyLocation { get; set; }

        /// <summary>
        /// Maps a CustodyLocation of "N/A" in any letter case, compared under the current culture,
        /// to "NOT IN CUSTODY"; any other value, including empty or null, is returned unchanged.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string CustodyLocationDescription
        {
            get
            {
                if (string.Equals("N/A", CustodyLocation, StringComparison.CurrentCultureIgnoreCase))
                {
                    return "NOT IN CUSTODY";
                }
                else
                {
                    return CustodyLocation;
                }
            }
            set { }
        }

        /// <summary>
        /// Formats DOB with the current culture's short date pattern when it is later than
        /// DateTime.MinValue; an unset DOB defaults to MinValue and gives an empty string.
        /// </summary>
        [DataMember]
        public string DOBstring
        {
            get
            {
                return DOB > DateTime.MinValue ? DOB.ToShortDateString() : "";
            }
            set { }
        }

        [DataMember]
        public string DateOfBirth
        {
            get { return _dateOfBirth; }
            set { _dateOfBirth = value; }
        }

        [DataMember]
        public string DateOfDeath
        {
            get { return _dateOfDeath; }
            set { _dateOfDeath = value; }
        }

        /// <summary>
        /// Returns empty text when Address1, Address2, City, State and Zip are all null or
        /// whitespace. Otherwise it joins trimmed Address1, then Address2 only if it has text, then
        /// " City, State Zip", treating null parts as empty. For example, A1, A2, C, S and Z give
        /// "A1 A2 C, S Z", and a blank Address2 gives "A1 C, S Z".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string DisplayAddress
        {
            get
            {
                string displayAdd = string.Empty;

                if ((new string[] { Address1, Address2, City, State, Zip }).Any(x => !string.IsNullOrWhiteSpace(x)))
                {
                    displayAdd = Address1 == null ? "" : Address1.Trim();
                    if (!string.IsNullOrWhiteSpace(Address2))
                    {
                        displayAdd += " " + Address2.Trim();
                    }
                    displayAdd += string.Format(" {0}, {1} {2}", City == null ? "" : City.Trim(),
                        State == null ? "" : State.Trim(), Zip == null ? "" : Zip.Trim());
                }

                return displayAdd;
            }
            set { }
        }

        /// <summary>
        /// Uses "Last, First Middle" when FirstName has text, just LastOrBusinessName when only
        /// that has text, and otherwise empty text, then appends SuffixName after a space if it has
        /// text. For example, L, F, M and S give "L, F M S"; a business name B with no first name
        /// or suffix gives "B"; a suffix S alone gives " S".
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public string DisplayName
        {
            get
            {
                string displayName = string.Empty;

                if (!string.IsNullOrWhiteSpace(FirstName))
                {
                    displayName = LastOrBusinessName + ", " + FirstName + " " + MiddleName;
                }
                else if (!string.IsNullOrWhiteSpace(LastOrBusinessName))
                {
                    displayName = LastOrBusinessName;
                }

                if (!string.IsNullOrWhiteSpace(SuffixName))
                {
                    displayName += " " + SuffixName;
                }

                return displayName;
            }
            set { }
        }

        [DataMember(EmitDefaultValue = true)]
        public DateTime DOB { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public DateTime DOD { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string DriversLicenseNumber { get; set; }

        /// <summary>
        /// No backing field or initializer, unlike Addresses or Names, so this is null until
        /// assigned.
        /// </summary>
        public UserEmails Emails { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string EmailAddress { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string EyeColor { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string FBINumber { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string FirstName { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Gender { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string HairColor { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Height { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string IdentifyingCharacteristics { get; set; }

        public PartyImages Images
        {
            get { return _images; }
            set { _images = value; }
        }

        [DataMember(EmitDefaultValue = true)]
        public string LastOrBusinessName { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string MiddleName { get; set; }

        public PartyNames Names
        {
            get { return _names; }
            set { _names = value; }
        }

        [DataMember(EmitDefaultValue = true)]
        public int PartyId { get; set; }

        public bool Attorney { get; set; }

        public int PartyImageId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Phone { get; set; }

        [DataMember]
        public string PhoneType { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string PrefixName { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string PrimaryPartyType { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Race { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool ServiceRequested { get; set; }

        /// <summary>
        /// True only when PrimaryPartyType is null, empty or whitespace, since comparing trimmed
        /// text with "" is a check for emptiness. Reading it has a side effect: a null
        /// PrimaryPartyType is replaced with "" first, so that property is non-null after any read.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public bool ShowAllDetail
        {
            get
            {
                if (PrimaryPartyType == null)
                {
                    PrimaryPartyType = "";
                }

                return string.Equals(PrimaryPartyType.Trim(), "", StringComparison.CurrentCultureIgnoreCase)
                           ? true
                           : false;
            }
            set { }
        }

        [DataMember(EmitDefaultValue = true)]
        public string SSN { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string State { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string StateIdNumber { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string SuffixName { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool USCitizen { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Weight { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string Zip { get; set; }

        [DataMember]
        public string SPN { get; set; }

        /// <summary>
        /// Not initialized by the constructor, so it is null until assigned.
        /// </summary>
        [DataMember]
        public List<int> MugshotIds { get; set; } 

        #endregion Aliases
    }
}
