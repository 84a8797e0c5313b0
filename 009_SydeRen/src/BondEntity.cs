/*
 * Carries one imported bond record: tracking ids, defendant details, bond and depositor data, the
 * raw import text, and lists of charges and documents. The constructor sets every string property
 * to empty, numbers to zero, dates to DateTime.MinValue and both lists to new empty lists;
 * BondStatus is the one property it does not set. UpdateType feeds three predicates that classify
 * the record as an add, an update or a delete. BondEntities serializes collections of these and
 * flattens them in ToPipeDelmited, which reads many defendant fields here but takes charge-level
 * columns from the Charges list.
 */
using System;
using System.Collections.Generic;

namespace SydeRen
{
    public class BondEntity
    {


        #region class definition

        /// <summary>
        /// These defaults mean a new instance shows empty strings instead of null in every exported
        /// column, and because UpdateType starts empty a fresh record counts as an add through
        /// AddRecord.
        /// </summary>
        public BondEntity()
        {
            this.BondType = string.Empty;

            this.BondImportID = 0;
            this.CaseID = 0;
            this.AgencyCode = string.Empty;
            this.JurisdictionNumber = string.Empty;
            this.CaseNumber = string.Empty;
            this.CreatePendingCase = false;

            this.LastName = string.Empty;
            this.FirstName = string.Empty;
            this.MiddleName = string.Empty;
            this.Suffix = string.Empty;

            this.Sex = string.Empty;
            this.Eyes = string.Empty;
            this.Hair = string.Empty;
            this.Race = string.Empty;
            this.Height = string.Empty;
            this.Weight = string.Empty;

            this.Employer = string.Empty;
            this.EmployerAddress = string.Empty;
            this.EmployerPhone = string.Empty;
            this.WorkPhone = string.Empty;
            this.HomePhone = string.Empty;
            // DateTime.MinValue marks an unset date; ToPipeDelmited prints it as it stands rather
            // than leaving the column blank.
            this.DOB = DateTime.MinValue;

            this.OffenderID = string.Empty;
            this.ChargeCode = string.Empty;
            this.Bond = decimal.Zero;

            this.TotalBond = decimal.Zero;
            this.BookingNumber = string.Empty;
            this.WarrantNumber = string.Empty;

            this.Address = string.Empty;
            this.City = string.Empty;
            this.State = string.Empty;
            this.ZIP = string.Empty;
            this.Phone = string.Empty;

            this.Servicefee = decimal.Zero;

            this.CourtName = string.Empty;
            this.FelMisdTrafficHold = string.Empty;
            this.County = string.Empty;

            this.Agency = string.Empty;
            this.Officer = string.Empty;
            this.OfficerBadge = string.Empty;
            this.ArrestDate = DateTime.MinValue;
            this.ReleaseDate = DateTime.MinValue;
            this.CourtDate = DateTime.MinValue;

            this.HoldForAgency = string.Empty;
            this.HousedForAgency = string.Empty;
            this.HousedOutAgency = string.Empty;

            this.DefendantSSN = string.Empty;
            this.DefendantDLNumber = string.Empty;

            this.BondNumber = string.Empty;
            this.BondPosted = DateTime.MinValue;

            this.DepositorLastName = string.Empty;
            this.DepositorFirstName = string.Empty;
            this.DepositorMiddleName = string.Empty;
            this.DepositorSuffix = string.Empty;
            this.DepositorAddress = string.Empty;
            this.DepositorCity = string.Empty;
            this.DepositorState = string.Empty;
            this.DepositorZip = string.Empty;

            this.DepositorDLNumber = string.Empty;
            this.DepositorSSN = string.Empty;
            this.DepositorDOB = DateTime.MinValue;

            this.RawImportData = string.Empty;

            this.UpdateType = string.Empty;

            // ReadyToProcess starts at 0 and is an int rather than a bool, so values other than 0
            // and 1 can be stored.
            this.ReadyToProcess = 0;
            this.UnableToProcessReason = string.Empty;
            this.ImportErrors = string.Empty;

            // Charges must be non-null for ToPipeDelmited, which enumerates it for every bond in
            // the collection.
            this.Charges = new List<ChargeDTO>();
            this.Documents = new List<DocumentDTO>();

        }

        #endregion


        #region tracking info


        public string BondType { get; set; }
        /// <summary>
        /// Not assigned in the constructor, so a new instance holds null here while BondType holds
        /// an empty string.
        /// </summary>
        public string BondStatus { get; set; }


        /// <summary>
        /// row id in the TEMP_BondImport table
        /// </summary>
        public int BondImportID { get; set; }

        /// <summary>
        /// the case associated with the bond charges
        /// </summary>
        public int CaseID { get; set; }
        /// <summary>
        /// the agency code that owns this data
        /// </summary>
        public string AgencyCode { get; set; }
        public string JurisdictionNumber { get; set; }
        /// <summary>
        /// the external identification number
        /// </summary>
        public string CaseNumber { get; set; }
        /// <summary>
        /// should we try to create a pending case if the case doesn't exist
        /// </summary>
        public bool CreatePendingCase { get; set; }

        #endregion




        #region defendant info

        /// <summary>
        /// Name, description and contact fields are free text that nothing in this class checks;
        /// Height and Weight are strings rather than numbers.
        /// </summary>
        public string LastName { get; set; }
        public string FirstName { get; set; }
        public string MiddleName { get; set; }
        public string Suffix { get; set; }

        public string Sex { get; set; }
        public string Eyes { get; set; }
        public string Hair { get; set; }
        public string Race { get; set; }
        public string Height { get; set; }
        public string Weight { get; set; }


        public string Employer { get; set; }
        public string EmployerAddress { get; set; }
        public string EmployerPhone { get; set; }
        public string WorkPhone { get; set; }
        public string HomePhone { get; set; }
        public DateTime DOB { get; set; }

        public string OffenderID { get; set; }



        /// <summary>
        /// ChargeCode and Bond sit on the entity beside the per-charge Statute and BondAmount in
        /// Charges, and the pipe-delimited export reads only the per-charge values.
        /// </summary>
        public string ChargeCode { get; set; }
        public decimal Bond { get; set; }

        /// <summary>
        /// TotalBond is stored on its own and is not recomputed from the Charges list by this
        /// class, so it can differ from the sum of their BondAmount values.
        /// </summary>
        public decimal TotalBond { get; set; }
        public string BookingNumber { get; set; }
        public string WarrantNumber { get; set; }

        public string Address { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string ZIP { get; set; }

        public string Phone { get; set; }

        public decimal Servicefee { get; set; }

        public string CourtName { get; set; }
        public string FelMisdTrafficHold { get; set; }
        public string County { get; set; }

        public string Agency { get; set; }

        public string Officer { get; set; }
        public string OfficerBadge { get; set; }

        /// <summary>
        /// ToPipeDelmited splits ArrestDate and CourtDate back into separate date and time columns.
        /// </summary>
        public DateTime ArrestDate { get; set; } // ArrestDate and ArrestTime are combined in legacy
        public DateTime ReleaseDate { get; set; }

        public DateTime CourtDate { get; set; } // CourtDate and CourtTime are combined in legacy
        public string HoldForAgency { get; set; }

        public string HousedForAgency { get; set; }

        public string HousedOutAgency { get; set; }


        #endregion



        #region defendant bond info

        /// <summary>
        /// Neither the defendant's SSN and licence number nor any depositor field is written by
        /// ToPipeDelmited.
        /// </summary>
        public string DefendantSSN { get; set; }
        public string DefendantDLNumber { get; set; }

        public string BondNumber { get; set; }
        public DateTime BondPosted { get; set; }

        #endregion


        #region depositor info

        public string DepositorLastName { get; set; }
        public string DepositorFirstName { get; set; }
        public string DepositorMiddleName { get; set; }
        public string DepositorSuffix { get; set; }
        public string DepositorAddress { get; set; }
        public string DepositorCity { get; set; }
        public string DepositorState { get; set; }
        public string DepositorZip { get; set; }

        public string DepositorDLNumber { get; set; }
        public string DepositorSSN { get; set; }
        public DateTime DepositorDOB { get; set; }

        #endregion

        public string RawImportData { get; set; }

        /// <summary>
        /// The three methods below null-guard, trim and lower-case this value before comparing, so
        /// " U " and "u" are treated alike.
        /// </summary>
        public string UpdateType { get; set; }
        /// <summary>
        /// Null, empty and whitespace-only values count as an add, as does "a"; so a record whose
        /// UpdateType was never set is an add.
        /// </summary>
        public bool AddRecord()
        {
            return (UpdateType ?? "").Trim().ToLower() == "a" ||
                (UpdateType ?? "").Trim().ToLower() == "";
        }
        /// <summary>
        /// Each predicate compares against a different string, so at most one is true; a value such
        /// as "x" makes all three false.
        /// </summary>
        public bool UpdateRecord()
        {
            return (UpdateType ?? "").Trim().ToLower() == "u";
        }
        public bool DeleteRecord()
        {
            return (UpdateType ?? "").Trim().ToLower() == "d";
        }

        /// <summary>
        /// is this data ready for the bondteam to process
        /// </summary>
        public int ReadyToProcess { get; set; }
        /// <summary>
        /// why the data is not ready to process
        /// </summary>
        public string UnableToProcessReason { get; set; }
        /// <summary>
        /// the errors that accumulated while attempting to import record
        /// </summary>
        public string ImportErrors { get; set; }

        /// <summary>
        /// Each ChargeDTO here becomes its own row in the pipe-delimited export.
        /// </summary>
        public List<ChargeDTO> Charges { get; set; }

        public List<DocumentDTO> Documents { get; set; }
    }
}
