/*
 * Holds one person's identity, address, contact, physical description, driver's license,
 * jail-release and officer details as plain settable properties. The constructor sets most strings
 * to empty, numbers to zero and dates to DateTime.MinValue, and gives PartyImages an empty list.
 * The Photo byte array is the only stored copy of the photo: PhotoStream and PhotoImage build a
 * stream or an Image from it when read, and write back into it when set. OfficerParsedName fills
 * the name, badge and agency properties from one free-text officer string, peeling off the agency,
 * then the badge, then splitting the name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Drawing;

namespace SydeRen
{
    /// <summary>
    /// Basic Party data transfer object
    /// </summary>
    public class PartyDTO
    {
        /// <summary>
        /// Ctor - instatiate variables
        /// </summary>
        public PartyDTO()
        {
            PartyID = 0;
            prefixName = string.Empty;
            MiddleName = string.Empty;
            LastName = string.Empty;
            SuffixName = string.Empty;
            AliasName = string.Empty;
            AddressType = string.Empty;
            Address1 = string.Empty;
            Address2 = string.Empty;
            City = string.Empty;
            State = string.Empty;
            Zip = string.Empty;
            Country = string.Empty;
            // DateTime is a value type, so DateTime.MinValue stands for an unknown birth date;
            // callers must compare against it rather than null.
            DOB = DateTime.MinValue;
            PhoneType = string.Empty;
            Phone = string.Empty;
            Email = string.Empty;
            Race = string.Empty;
            Gender = string.Empty;
            Height = string.Empty;
            Weight = string.Empty;
            HairColor = string.Empty;
            EyeColor = string.Empty;
            IdentifyingMarks = string.Empty;
            Comments = string.Empty;
            DriversLicenseNumber = string.Empty;
            DriversLicenseState = string.Empty;
            DriversLicenseExpirationYear = 0;
            DriversLicenseClass = string.Empty;
            SSN = string.Empty;
            HomePhone = string.Empty;
            WorkPhone = string.Empty;
            CellPhone = string.Empty;
            RefNumber = string.Empty;
            JailRefNumber = string.Empty;
            JailPartyRefNumber = string.Empty;
            ReleaseDate = DateTime.MinValue;
            ReleasedBy = string.Empty;
            ReleasedInmateStatus = string.Empty;
            ReleasedReason = string.Empty;
            ReleasedToWhom = string.Empty;
            PartyType = string.Empty;
            PartyImportID = 0;
            // Null Photo means no photo, and both PhotoStream and PhotoImage then return null.
            Photo = null;
            // Created here so callers can add images without a null check.
            PartyImages = new List<SydeRen.PartyImageDTO>();
            BadgeNumber = string.Empty;
            AgencyName = string.Empty;
            IsOfficer = string.Empty;
        }

        public int PartyID { get; set; }
        public string prefixName { get; set; }
        /// <summary>
        /// FirstName, Ethnicity, InterpreterLanguage and InmateID are not set by the constructor,
        /// so they start null unless a caller or OfficerParsedName assigns them.
        /// </summary>
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string LastName { get; set; }
        public string SuffixName { get; set; }
        public string AliasName { get; set; }
        public string AddressType { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        public string Country { get; set; }
        public DateTime DOB { get; set; }
        public string PhoneType { get; set; }
        public string Phone { get; set; }
        public string Email { get; set; }
        public string Race { get; set; }
        public string Ethnicity { get; set; }
        public string Gender { get; set; }
        public string Height { get; set; }
        public string Weight { get; set; }
        public string HairColor { get; set; }
        public string EyeColor { get; set; }
        public string IdentifyingMarks { get; set; }
        public string Comments { get; set; }
        public string DriversLicenseNumber { get; set; }
        public string DriversLicenseState { get; set; }
        public int DriversLicenseExpirationYear { get; set; }
        public string DriversLicenseClass { get; set; }
        public string SSN { get; set; }
        public string HomePhone { get; set; }
        public string WorkPhone { get; set; }
        public string CellPhone { get; set; }
        public string RefNumber { get; set; }
        public string JailRefNumber { get; set; }
        public string JailPartyRefNumber { get; set; }

        public DateTime ReleaseDate { get; set; }
        public string ReleasedBy { get; set; }
        public string ReleasedInmateStatus { get; set; }
        public string ReleasedReason { get; set; }
        public string ReleasedToWhom { get; set; }

        public string PartyType { get; set; }
        public int PartyImportID { get; set; }
        public string AgencyName { get; set; }
        public string IsOfficer { get; set; }

        /// <summary>
        /// Both photo properties below read and write this array, so setting either one replaces
        /// the photo for both.
        /// </summary>
        public Byte[] Photo { get; set; }
        public MemoryStream PhotoStream
        {
            // An empty array is treated like null. Each read returns a new stream, so the caller
            // owns it and separate reads do not share a position.
            get { return (Photo == null || Photo.Length == 0) ? null : new MemoryStream(Photo); }
            set
            {
                if (value == null)
                {
                    Photo = null;
                    return;
                }
                // MemoryStream.ToArray takes the whole contents no matter where the stream's
                // position is.
                Photo = value.ToArray();
            }
        }
        public Image PhotoImage
        {
            // Decodes through a fresh stream from PhotoStream that is not disposed here;
            // System.Drawing needs the source stream to stay open for as long as the Image is
            // used.
            get { return (Photo == null || Photo.Length == 0) ? null : Image.FromStream(PhotoStream); }
            set
            {
                if (value == null)
                {
                    this.Photo = null;
                    return;
                }
                Byte[] byteImage = new Byte[0];
                using (MemoryStream ms = new MemoryStream())
                {
                    // Whatever the source image's format, the stored bytes are always PNG, so
                    // reading Photo back yields PNG data.
                    value.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                    ms.Close();

                    // MemoryStream.ToArray still works after Close, so the bytes can be taken
                    // after the stream is closed.
                    byteImage = ms.ToArray();
                }
                this.Photo = byteImage;
            }
        }
        public List<PartyImageDTO> PartyImages { get; set; }
        public string BadgeNumber { get; set; }
        public string InterpreterLanguage { get; set; }
        public string InmateID { get; set; }

        /// <summary>
        /// Parses the officerName string and populates the FirstName or LastName and BadgeNumber and AgencyName properties
        /// Six possibilities: (one string may contain multiple possibilities depending on report)
        /// "Last,Agency"                   Props Lastname=Last, AgencyName=Agency
        /// "Last-47"                       Props Lastname=Last, BadgeNumber=47, (AgencyName=empty)
        /// "Last"                          Props Lastname=Last, (FirstName empty)
        /// "First Last"                    Props Firstname=First, Lastname=Last
        /// "FI Last-496,Agency"            Props Firstname=FI Lastname=Last, BadgeNumber=496, AgencyName=Agency
        /// "First Last-87,Agency"          Props Firstname=First Lastname=Last, BadgeNumber=87, AgencyName=Agency
        /// AgencyName is populated if string has a comma
        /// BadgeNumber is populated if string -
        /// Esentisally, BadgeNumber-AgencyName -or- BadgeNumber or AgencyName or FirstName LastName
        /// </summary>
        /// <param name="ArrestingOfficer"></param>
        public void OfficerParsedName(string ArrestingOfficer)
        {
            // A null argument throws here; a blank or all-space string leaves every property
            // unchanged.
            if(ArrestingOfficer.Trim()!=string.Empty)
            {
                // Order matters: each step parses only what the step before left in split. Example
                // "FI Last-496,Agency": the comma step sets AgencyName "Agency" and leaves "FI
                // Last-496", the dash step sets BadgeNumber "496" and leaves "FI Last", and the
                // space step sets FirstName "FI" and LastName "Last".
                string delimiters = @",|-| ";
                string[] delimiterArray = delimiters.Split('|');
                string split = ArrestingOfficer;   //split = the input still to be parsed; the comma and dash steps cut it down 

                foreach (string delimiter in delimiterArray)
                {
                    // Splits on the single delimiter character; when it is absent the array holds
                    // the whole remaining string, so that step changes nothing but the trim.
                    string[] wordArray = split.Split(delimiter.ToCharArray()[0]);
                    switch (delimiter)
                    {
                        case ",":
                            split = wordArray[0].Trim();  //split becomes (before comma)
                            // Only the last piece after a comma becomes the agency, so
                            // "Last,X,Agency" yields AgencyName "Agency" and drops "X".
                            if (wordArray.Length > 1) this.AgencyName = wordArray[wordArray.Length - 1].Trim();    //AgencyName is property
                            break;
                        case "-":
                            split = wordArray[0].Trim();
                            if (wordArray.Length > 1) this.BadgeNumber = wordArray[wordArray.Length - 1].Trim();    //Badge Number is property
                            break;
                        case " ":
                            // Space is the final delimiter, so clearing split here only marks that
                            // nothing is left to parse.
                            split = "";  //no work to do
                            if(wordArray!=null && wordArray.Length>1)
                            {
                                this.FirstName = wordArray[0].Trim();           //Firstname is property
                                // For "A B C" the result is FirstName "A" and LastName "C"; middle
                                // words are dropped.
                                this.LastName = wordArray[wordArray.Length - 1].Trim();     //Lastname is property 
                            }
                            else
                            {
                                // With a single word FirstName is not cleared, so a value from an
                                // earlier call or assignment stays.
                                this.LastName = wordArray[0].Trim();
                            }
                            break;
                    }//switch
                }//foreach
            }//if
        }//OfficerParsedName(string ArrestingOfficer)
    }
    
}
