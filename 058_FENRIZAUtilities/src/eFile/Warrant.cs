/*
 * Holds one warrant's data and derives two values from it: the total bond from its charges, and
 * the import status from whether an issue date was set.
 */
namespace FENRIZA.Utilities.eFile
{
    using System;
    using System.Linq;
    public class Warrant
    {
        #region Properties
        public string WarrantNumber { get; set; }
        public int SequenceId { get; set; }
        public string WarrantType { get; set; }
        public DateTime StatusDate { get; set; }        
        public IQueryable<Charge> WarrantCharges { get; set; }  
        public DateTime IssueDate { get; set; }
        public string IssuingJudge { get; set; }
        public decimal BondAmount
        {
            get
            {
                // A null charge set gives 0, and so does an empty one. The query is run with
                // ToList before summing, so each read enumerates it again; for example, charges of
                // 500 and 250 give 750.
                return this.WarrantCharges == null ? 0 : this.WarrantCharges.ToList().Sum(x => x.BondAmount);
            }
        }
        public int ProcessActionTypeID { get; set; }
        public FENRIZA.Utilities.eFile.eWarrantImportStatus ImportStatus
        {
            get
            {
                // An issue date left at its default of DateTime.MinValue, as after the
                // parameterless constructor, yields Execute. Any date that was set yields Import.
                if (this.IssueDate == DateTime.MinValue)
                {
                    return eWarrantImportStatus.Execute;
                }
                else
                {
                    return eWarrantImportStatus.Import;
                }
            }
        }
        public string ReleaseOption { get; set; }
        #endregion Properties

        #region Constructors
        public Warrant() { }
        #endregion Constructors
    }
}
