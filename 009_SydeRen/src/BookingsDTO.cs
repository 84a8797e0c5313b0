/*
 * Booking import data is held as plain objects: BookingsDTO wraps a list of BookingDTO records and
 * converts the whole set to and from XML text or a file through Serializer. Each BookingDTO
 * carries one booking with its inmate, charges, documents and other parties. The constructors give
 * every string an empty default, every date DateTime.MinValue and every list an empty instance, so
 * a freshly built booking has no null members. UpdateType decides whether a record is treated as
 * an add, update or delete. The two custody release classes are bare containers with no defaults.
 */
using System.Collections.Generic;
using System;

namespace SydeRen
{
	
	public class BookingsDTO
	{
		public BookingsDTO()
		{
			this.Bookings = new List<BookingDTO>();
		}
		public List<BookingDTO> Bookings { get; set; }

        public string ToXML() {
            // Passing GetType() rather than typeof(BookingsDTO) makes Serializer use the
            // instance's runtime type.
            return Serializer.SerializeResponse(this, GetType());
        }

        /// <summary>
        /// The XML is first written to a randomly named file in the system temp folder and only
        /// then moved onto the target path, so a failed write leaves the target path untouched. The
        /// two-argument File.Move throws when the target already exists, so the caller must see
        /// that it does not.
        /// </summary>
        public void SaveToXML(string file) {
            string xml = this.ToXML();
            string tempFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName());

            //copy the contents to the file. If it fails, then we throw an exception
            //and cancel the processing
            try {
                System.IO.File.WriteAllText(tempFile, xml);
            } catch (Exception ex) {
                // The wrapping exception names the temp path and keeps the original error as its
                // inner exception.
                throw new Exception("Exception writing to File: " + tempFile, ex);
            }

            //rename our temp file to the original file name after the copy
            //is completed successfully
            System.IO.File.Move(tempFile, file);

            //try to delete the temp file
            try {
                System.IO.File.Delete(tempFile);
            } catch { };


        }

        public static BookingsDTO LoadXML(string xml) {
            // Counterpart of ToXML: the text is expected to be what Serializer produced for a
            // BookingsDTO.
            return Serializer.DeserializeResponse<BookingsDTO>(xml);
        }

        public static BookingsDTO LoadXMLFromFile(string file) {
            // The whole file is read as text first, so a missing or locked file fails with the
            // usual File.ReadAllText exception before any deserializing.
            return Serializer.DeserializeResponse<BookingsDTO>(System.IO.File.ReadAllText(file));
        }
	}


	public class BookingDTO
	{
		/// <summary>
		/// Every scalar gets a non-null default, and Inmate and the three lists are created empty,
		/// so code can add charges or read Inmate without null checks on a new instance.
		/// </summary>
		public BookingDTO()
		{
			this.JailImportID = 0;
			this.CaseID = 0;
			this.BookingNumber = string.Empty;
			this.DateTimeIn = DateTime.MinValue;
			this.OBTS = string.Empty;
			this.Juvenile = false;
			this.Sealed = false;
			this.Comments = string.Empty;
			this.JailRefNumber = string.Empty;
			this.JailPartyRefNumber = string.Empty;
			this.DateConfined = DateTime.MinValue;
			this.RawImportData = string.Empty;
			this.UpdateType = string.Empty;
			this.ReadyToProcess = 0;
			this.UnableToProcessReason = string.Empty;
			this.Custody = string.Empty;
			this.Agency = string.Empty;
			this.JurisdictionNumber = string.Empty;
			this.CaseNumber = string.Empty;
			this.CreatePendingCase = false;
			this.ImportErrors = string.Empty;
			this.ReleaseDate = DateTime.MinValue;
			this.ReleasedBy = string.Empty;
			this.InmateStatus = string.Empty;
			this.ReleaseReason = string.Empty;
			this.ReleasedToWhom = string.Empty;

			this.Inmate = new PartyDTO();
			this.Charges = new List<ChargeDTO>();
			this.Documents = new List<DocumentDTO>();
			this.OtherParties = new List<PartyDTO>();
		}

		public int JailImportID { get; set; }
		public int CaseID { get; set; }
        public string BookingNumber { get; set; }
		public DateTime DateTimeIn { get; set; }
		public string OBTS { get; set; }
		public bool Juvenile { get; set; }
		public bool Sealed { get; set; }
		public string Comments { get; set; }
		public string JailRefNumber { get; set; }
		public string JailPartyRefNumber { get; set; }
        public DateTime DateConfined { get; set; }
        public string RawImportData { get; set; }
		public string UpdateType { get; set; }
        /// <summary>
        /// A null or blank UpdateType counts as an add, as does "a" in any case and with
        /// surrounding spaces. A record straight from the constructor, whose UpdateType is empty,
        /// is therefore an add. A value such as "x" makes AddRecord, UpdateRecord and DeleteRecord
        /// all false.
        /// </summary>
        public bool AddRecord() {
            return (UpdateType ?? "").Trim().ToLower() == "a" || (UpdateType ?? "").Trim().ToLower() == ""; 
        }
        /// <summary>
        /// Only "u", after trimming and lower-casing, marks an update; " U " qualifies.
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
		public string Custody { get; set; }
        public string Agency { get; set; }
        public string JurisdictionNumber { get; set; }
		public string CaseNumber { get; set; }
		public bool CreatePendingCase { get; set; }
        public string ImportErrors { get; set; }
        public DateTime ReleaseDate { get; set; }
        public string ReleasedBy { get; set; }
        public string InmateStatus { get; set; }
        public string ReleaseReason { get; set; }
        public string ReleasedToWhom { get; set; }

        public PartyDTO Inmate { get; set; }
        public List<ChargeDTO> Charges { get; set; }
        public List<DocumentDTO> Documents { get; set; }
        public List<PartyDTO> OtherParties { get; set; }
        /// <summary>
        /// Reading FirstCharge on a booking with no charges appends a new empty ChargeDTO and
        /// returns it, so even a read takes Charges.Count from 0 to 1. Setting it replaces element
        /// 0, or appends the value when the list is empty.
        /// </summary>
        public ChargeDTO FirstCharge { 
            get {
                if (Charges.Count == 0) { Charges.Add(new ChargeDTO()); }
                return Charges[0];
            }
            set {
                if (Charges.Count == 0) { Charges.Add(value); return; }
                Charges[0] = value;
            }
        }
        public bool HasWarrantNumber() {
            // Stops at the first charge that reports a warrant number; an empty Charges list gives
            // false.
            foreach (var item in Charges) {
                if (item.HasWarrantNumber()) { return true; }
            }
            return false;
        }
        /// <summary>
        /// Walks Charges in list order and returns the trimmed WarrantNumber of the first charge
        /// whose HasWarrantNumber is true, treating null as empty. It returns an empty string when
        /// no charge qualifies, matching HasWarrantNumber returning false.
        /// </summary>
        public string GetWarrantNumber() {
            foreach (var item in Charges) {
                if (item.HasWarrantNumber()) { return (item.WarrantNumber ?? "").Trim(); }
            }
            return string.Empty;
        }
	}

    public class CustodyReleaseCaseEntity { 
        public string BookingNumber { get; set; }
        public DateTime ReleaseDate { get; set; }
    }

    /// <summary>
    /// Cases has no initializer, so it stays null until assigned.
    /// </summary>
    public class CustodyReleaseEntity {
        public System.Collections.Generic.List<CustodyReleaseCaseEntity> Cases { get; set; }
    }
}
