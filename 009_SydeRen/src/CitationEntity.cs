/*
 * One imported traffic citation is held as a flat record: offender, officer, vehicle, violation,
 * court and DUI details, plus import bookkeeping such as UpdateType, ReadyToProcess and
 * ImportErrors. The constructor sets most strings to empty, dates to DateTime.MinValue, numbers to
 * zero and flags to false. A few helpers derive officer names from either the split name fields or
 * the single OfficerName. A photo is kept as raw bytes in Photo with its file extension in
 * Extension. The stream, image, file and Base64 helpers all read or fill that one byte array.
 */
using System;
using System.Drawing;
using System.IO;

namespace SydeRen
{
    public class CitationEntity
    {
        /// <summary>
        /// VehicleTagExpirationMonth, CourtPhone and VIN are not set here, so on a new instance
        /// they are null while the other strings are empty.
        /// </summary>
        public CitationEntity()
        {
            CitationImportID = 0;
            CitationNumber = string.Empty;
            ViolationCountyName = string.Empty;
            ViolationCityName = string.Empty;
            CitationDate = DateTime.MinValue;
            ViolationDate = DateTime.MinValue;
            Agency = string.Empty;
            OfficerBadgeNumber = string.Empty;
            Officer2IDNumber = string.Empty;
            Officer2Name = string.Empty;
            Officer3IDNumber = string.Empty;
            Officer3Name = string.Empty;
            OfficerFirstName = string.Empty;
            OfficerMiddleName = string.Empty;
            OfficerLastName = string.Empty;
            OfficerName = string.Empty;
            FirstName = string.Empty;
            MiddleName = string.Empty;
            LastName = string.Empty;
            Suffix = string.Empty;
            Address1 = string.Empty;
            City = string.Empty;
            State = string.Empty;
            Zip = string.Empty;
            Gender = string.Empty;
            Race = string.Empty;
            DOB = DateTime.MinValue;
            SSN = string.Empty;
            Height = string.Empty;
            Weight = string.Empty;
            EyeColor = string.Empty;
            HairColor = string.Empty;
            InPossOfLicense = false;
            DriversLicenseState = string.Empty;
            DriversLicenseNumber = string.Empty;
            DriversLicenseClass = string.Empty;
            VehicleType = string.Empty;
            HazardousMaterials = false;
            VehicleYear = string.Empty;
            VehicleMake = string.Empty;
            VehicleStyle = string.Empty;
            VehicleColor = string.Empty;
            VehicleOwner = string.Empty;
            VehicleAddress = string.Empty;
            VehicleTagNumber = string.Empty;
            VehicleState = string.Empty;
            VehicleTagExpirationYear = string.Empty;
            ViolationLocation = string.Empty;
            StatuteNumber = string.Empty;
            StatuteDescription = string.Empty;
            ActualSpeed = string.Empty;
            PostedSpeed = string.Empty;
            BAC = 0.00M;
            UCRCode = string.Empty;
            MileNo = string.Empty;
            RoadCd = string.Empty;
            BACRefused = false;
            CompanionCitation = false;
            Crash = false;
            CourtHouse = string.Empty;
            CourtAddressLine1 = string.Empty;
            CourtAddressLine2 = string.Empty;
            CourtDate = DateTime.MinValue;
            Phone = string.Empty;
            CaseID = 0;
            CaseNumber = string.Empty;
            CreatePendingCase = false;
            CheckDigit = string.Empty;
            StateStatuteNum = string.Empty;
            JurisdictionNumber = string.Empty;
            RawImportData = string.Empty;
            UpdateType = string.Empty;
            ReadyToProcess = 0;
            UnableToProcessReason = string.Empty;
            ParkingMeterNumber = string.Empty;
            PullPartyInfoFromTag = false;
            Comments = string.Empty;
            ViolationCode = string.Empty;
            Extension = string.Empty;
            Photo = null;
            CommercialVehicle = false;
            VehicleTrailerTagNumber = string.Empty;
            DistanceFeet = 0;
            DistanceMiles = 0;
            DirectionN = false;
            DirectionS = false;
            DirectionE = false;
            DirectionW = false;
            OfNode = 0;
            ViolationCarelessDriving = false;
            ViolationDevice = false;
            ViolationROW = false;
            ViolationLane = false;
            ViolationPassing = false;
            ViolationChildRestraint = false;
            ViolationDUI = false;
            ViolationSeatbelt = false;
            ViolationEquipment = false;
            ViolationTagExpired = false;
            ViolationTagExpiredLess = false;
            ViolationTagExpiredMore = false;
            ViolationInsurance = false;
            ViolationDLExpired = false;
            ViolationDLExpiredLess = false;
            ViolationDLExpiredMore = false;
            ViolationNoDL = false;
            ViolationSuspendedDL = false;
            OtherComments = string.Empty;
            PropertyDamage = false;
            PropertyDamageAmount = 0.00M;
            Injury = false;
            SeriousInjury = false;
            FatalInjury = false;
            MethodOfArrest = 0;
            CriminalCourtAppearanceRequired = false;
            InfractionCourtAppearanceRequired = false;
            ArrestDeliveredTo = string.Empty;
            ArrestDeliveredDate = DateTime.MinValue;
            TrooperRank = string.Empty;
            TrooperID = string.Empty;
            TrooperUnit = string.Empty;
            DUILicenseSurrendered = false;
            DUILicenseNotSurrenderedReason = string.Empty;
            DUITemporaryPermitEligible = false;
            DUITemporaryPermitNotEligibleReason = string.Empty;
            DUIBAROffice = string.Empty;
            AggressiveDriver = false;
            CriminalIndicator = false;
            FineAmount = 0.0M;
            ImportErrors = string.Empty;
            IssueAgencyType = String.Empty;
            IssueAgencyCode = String.Empty;
            DayOfWeek = String.Empty;
            AddressDiffThanDL = false;
            Telephone = string.Empty;
            DLExpiredYear = 0;
            Hwy4Lane = false;
            HwyInterstate = false;
            Filler = string.Empty;
            StateStatuteInd = false;
            CourtCity = string.Empty;
            CourtState = string.Empty;
            CourtZip = string.Empty;
            BAL08OrAbove = false;

            Status = string.Empty;
            FormVersion = string.Empty;
            LaserInfo1 = string.Empty;
            LaserInfo2 = string.Empty;
            OfficerComments = string.Empty;
            Misc = string.Empty;

        }
        
        public int CitationImportID { get; set; }
		public string CitationNumber { get; set; }
		public string ViolationCountyName { get; set; }
		public string ViolationCityName { get; set; }
		public DateTime CitationDate { get; set; }
		public DateTime ViolationDate { get; set; }
		public string Agency { get; set; }
		public string OfficerBadgeNumber { get; set; }
		public string Officer2IDNumber { get; set; }
		public string Officer2Name { get; set; }
		public string Officer3IDNumber { get; set; }
		public string Officer3Name { get; set; }
		public string OfficerFirstName { get; set; }
		public string OfficerMiddleName { get; set; }
		public string OfficerLastName { get; set; }
		public string OfficerName { get; set; }
        /// <summary>
        /// OfficerName wins when it holds anything besides spaces. Otherwise the name is built as
        /// "Last, First Middle" and trimmed. With last "Kent", first "Al" and middle empty, this
        /// gives "Kent, Al". With all three empty it gives "," after trimming, which is turned into
        /// an empty string.
        /// </summary>
        public string OfficerFullName() {
            if ((OfficerName).Trim() == string.Empty) {
                string ln = (OfficerLastName + ", " + OfficerFirstName + " " + OfficerMiddleName).Trim();
                if (ln == ",") { ln = string.Empty; }
                return ln;
            } else {
                return OfficerName;
            }
        }

        /// <summary>
        /// When OfficerLastName is blank, the text before the first comma of OfficerName is used.
        /// "Kent, Al" gives "Kent". A name with no comma, or one starting with a comma (index 0
        /// fails the i &gt; 0 test), is returned whole.
        /// </summary>
        public string OfficerParsedLastName() {
            if ((OfficerLastName).Trim() == string.Empty) {
                int i = OfficerName.IndexOf(",");
                if (i > 0) {
                    return OfficerName.Substring(0,i).Trim();
                }
                return OfficerName;
            } else {
                return OfficerLastName;
            }
        }

        /// <summary>
        /// When OfficerFirstName is blank, the trimmed text after the first comma of OfficerName is
        /// used. "Kent, Al" gives "Al". A name with no comma, or whose comma is the last character
        /// such as "Kent,", gives an empty string.
        /// </summary>
        public string OfficerParsedFirstName() {
            if ((OfficerFirstName).Trim() == string.Empty) {
                int i = OfficerName.IndexOf(",");
                if ((i > -1) && (i < (OfficerName.Length - 1))) {
                    return OfficerName.Substring(i+1).Trim();
                }
                return string.Empty;
            } else {
                return OfficerFirstName;
            }
        }

        public string FirstName { get; set; }
		public string MiddleName { get; set; }
		public string LastName { get; set; }
		public string Suffix { get; set; }
		public string Address1 { get; set; }
		public string City { get; set; }
		public string State { get; set; }
		public string Zip { get; set; }
		public string Gender { get; set; }
		public string Race { get; set; }
		public DateTime DOB { get; set; }
		public string SSN { get; set; }
		public string Height { get; set; }
		public string Weight { get; set; }
		public string EyeColor { get; set; }
		public string HairColor { get; set; }
		public bool InPossOfLicense { get; set; }
		public string DriversLicenseState { get; set; }
		public string DriversLicenseNumber { get; set; }
		public string DriversLicenseClass { get; set; }
		public string VehicleType { get; set; }
		public bool HazardousMaterials { get; set; }
		public string VehicleYear { get; set; }
		public string VehicleMake { get; set; }
		public string VehicleStyle { get; set; }
		public string VehicleColor { get; set; }
		public string VehicleOwner { get; set; }
		public string VehicleAddress { get; set; }
		public string VehicleTagNumber { get; set; }
		public string VehicleState { get; set; }
		public string VehicleTagExpirationYear { get; set; }
		public string VehicleTagExpirationMonth { get; set; }
        public string ViolationLocation { get; set; }
		public string StatuteNumber { get; set; }
		public string StatuteDescription { get; set; }
		public string ActualSpeed { get; set; }
        public string PostedSpeed { get; set; }
        public decimal BAC { get; set; }
		public string UCRCode { get; set; }
		public string MileNo { get; set; }
		public string RoadCd { get; set; }
		public bool BACRefused { get; set; }
		public bool CompanionCitation { get; set; }
		public bool Crash { get; set; }
		public string CourtHouse { get; set; }
		public string CourtAddressLine1 { get; set; }
		public string CourtAddressLine2 { get; set; }
        public string CourtPhone { get; set; }
        public DateTime CourtDate { get; set; }
        public string Phone { get; set; }
        public int CaseID { get; set; }
        public string CaseNumber { get; set; }
        public bool CreatePendingCase { get; set; }
        public string CheckDigit {get; set; }
        public string StateStatuteNum { get; set; }
        public string JurisdictionNumber { get; set; }
        public string RawImportData { get; set; }
        
        public string UpdateType { get; set; }
        /// <summary>
        /// A null or blank UpdateType, or "a" in any case with surrounding spaces, means add. The
        /// constructor's empty UpdateType therefore makes a new citation an add. Any value other
        /// than a, u, d or blank makes AddRecord, UpdateRecord and DeleteRecord all false.
        /// </summary>
        public bool AddRecord() {
            return (UpdateType ?? "").Trim().ToLower() == "a" || (UpdateType ?? "").Trim().ToLower() == ""; 
        }
        /// <summary>
        /// Only "u", after trimming and lower-casing, marks an update.
        /// </summary>
        public bool UpdateRecord() {
            return (UpdateType ?? "").Trim().ToLower() == "u"; 
        }
        /// <summary>
        /// Only "d", after trimming and lower-casing, marks a delete.
        /// </summary>
        public bool DeleteRecord() {
            return (UpdateType ?? "").Trim().ToLower() == "d"; 
        }

        public int ReadyToProcess { get; set; }
        public string UnableToProcessReason { get; set; }
        
    	public string ParkingMeterNumber { get; set; }
		public bool PullPartyInfoFromTag { get; set; }
		public string Comments { get; set; }
        public string ViolationCode { get; set; }

        public string Extension { get; set; }
        public byte[] Photo { get; set; }
        public MemoryStream GetPhotoStream() {
            // A null or zero-length Photo both give null, so callers need only one check. The
            // returned stream wraps Photo's bytes and starts at position 0.
            if (Photo == null || Photo.Length == 0) return null;
            return new MemoryStream(Photo);
        }

        public void SetPhotoStream(MemoryStream value) {
            // Passing null clears Photo but leaves Extension as it was.
            if (value == null) {
                Photo = null;
                return;
            }
            // ToArray copies the whole stream contents regardless of the stream's current
            // position.
            Photo = value.ToArray();
        }
        /// <summary>
        /// Gets the photo as an image.
        /// </summary>
        public Image GetPhotoImage() {
            // The stream from GetPhotoStream is not disposed here; GDI+ needs the source stream
            // open for as long as the returned Image is in use.
            if (Photo == null || Photo.Length == 0) return null;
            return Image.FromStream(GetPhotoStream());
        }

        /// <summary>
        /// Sets the photo as an image.
        /// </summary>
        public void setPhotoImage(Image value) {
            // Null clears Photo; Extension is not touched by this method in either branch.
            if (value == null) {
                Photo = null;
                return;
            }
            byte[] buffer = new byte[0];
            using (MemoryStream ms = new MemoryStream()) {
                // The image is always re-encoded as PNG, whatever format it came from. ToArray
                // still returns the bytes after Close, because MemoryStream keeps its buffer once
                // closed.
                value.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                ms.Close();
                buffer = ms.ToArray();
            }
            Photo = buffer;
        }
        /// <summary>
        /// The stream is rewound to the start before reading, so its earlier position does not
        /// matter. The loop repeats because Read may return fewer bytes than asked. If the stream
        /// ends early (Read returns 0), the unread tail of the buffer stays zero-filled.
        /// </summary>
        public void LoadImage(FileStream fs, string Ext) {
            byte[] img = new byte[fs.Length];
            int len = (int)fs.Length;
            int offset = 0;
            fs.Seek(0, SeekOrigin.Begin);
            while (len > 0) {
                int rc = fs.Read(img, offset, len);
                if (rc == 0) { break; }
                offset = offset + rc;
                len = len - rc;
            }
            len = img.Length;
            this.Photo = img;
            this.Extension = Ext;
        }

        public void LoadImage(string file) {
            // Path.GetExtension yields ".jpg" for "a.jpg" and an empty string when there is no
            // extension; the dot is stripped, so Extension holds "jpg". Extension is assigned
            // before the file is read, so if ReadAllBytes throws, Extension has already changed
            // while Photo keeps its old bytes.
            string ext = (Path.GetExtension(file) ?? "").Trim().TrimStart('.');
            this.Extension = ext;
            this.Photo = File.ReadAllBytes(file);
        }

        /// <summary>
        /// Sets the photo from a Base64 encoded string.
        /// </summary>
        public void SetPhotoByBase64String(string data, string ext) {
            // Invalid Base64 throws FormatException and null throws ArgumentNullException; in both
            // cases Photo and Extension keep their previous values.
            Photo = Convert.FromBase64String(data);
            Extension = ext;
        }

		public bool CommercialVehicle { get; set; }
		public string VehicleTrailerTagNumber { get; set; }
		
		/// <summary>
		/// Distance, direction and node fields default to zero or false in the constructor.
		/// </summary>
		public int DistanceFeet { get; set; }
		public int DistanceMiles { get; set; }
		public bool DirectionN { get; set; }
		public bool DirectionS { get; set; }
		public bool DirectionE { get; set; }
		public bool DirectionW { get; set; }
		public int OfNode { get; set; }
		public bool ViolationCarelessDriving { get; set; }
		public bool ViolationDevice { get; set; }
		public bool ViolationROW { get; set; }
		public bool ViolationLane { get; set; }
		public bool ViolationPassing { get; set; }
		public bool ViolationChildRestraint { get; set; }
		public bool ViolationDUI { get; set; }
		public bool ViolationSeatbelt { get; set; }
		public bool ViolationEquipment { get; set; }
		public bool ViolationTagExpired { get; set; }
		public bool ViolationTagExpiredLess { get; set; }
		public bool ViolationTagExpiredMore { get; set; }
		public bool ViolationInsurance { get; set; }
		public bool ViolationDLExpired { get; set; }
		public bool ViolationDLExpiredLess { get; set; }
		public bool ViolationDLExpiredMore { get; set; }
		public bool ViolationNoDL { get; set; }
		public bool ViolationSuspendedDL { get; set; }
		public string OtherComments { get; set; }
		public bool PropertyDamage { get; set; }
		public decimal PropertyDamageAmount { get; set; }
		public bool Injury { get; set; }
		public bool SeriousInjury { get; set; }
		public bool FatalInjury { get; set; }
		public int MethodOfArrest { get; set; }
		public bool CriminalCourtAppearanceRequired { get; set; }
		public bool InfractionCourtAppearanceRequired { get; set; }
		public string ArrestDeliveredTo { get; set; }
        public DateTime ArrestDeliveredDate { get; set; }
		public string TrooperRank { get; set; }
		public string TrooperID { get; set; }
		public string TrooperUnit { get; set; }
		public bool DUILicenseSurrendered { get; set; }
		public string DUILicenseNotSurrenderedReason { get; set; }
		public bool DUITemporaryPermitEligible { get; set; }
		public string DUITemporaryPermitNotEligibleReason { get; set; }
		public string DUIBAROffice { get; set; }
        public bool AggressiveDriver { get; set; }
        public bool CriminalIndicator { get; set; }
        /// <summary>
        /// FineAmount and PropertyDamageAmount are decimals starting at zero.
        /// </summary>
        public decimal FineAmount { get; set; }
        public string ImportErrors { get; set; }
        public string IssueAgencyType { get; set; }
        public string IssueAgencyCode { get; set; }
        public string DayOfWeek { get; set; }
        public bool AddressDiffThanDL { get; set; }
        public string Telephone { get; set; }
        public int DLExpiredYear { get; set; }
        public bool Hwy4Lane { get; set; }
        public bool HwyInterstate { get; set; }

		public string Filler { get; set; }
		public bool StateStatuteInd { get; set; }
		public string CourtCity { get; set; }
		public string CourtState { get; set; }
		public string CourtZip { get; set; }
		public bool BAL08OrAbove { get; set; }
		public string Status { get; set; }
        public string FormVersion { get; set; }
        public string LaserInfo1 { get; set; }
        public string LaserInfo2 { get; set; }
        public string OfficerComments { get; set; }
		public string Misc { get; set; }
        public string VIN { get; set; }
    }
}
