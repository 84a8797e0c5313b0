/*
 * Holds rows read from spreadsheet imports. eFileImportExcel is one case row with attorney,
 * beneficiary, property, grantor and deed-of-trust columns, and eFilePartyExcel is one party row
 * with a type, a name and an address. Every field is a string, so amounts, rates and dates arrive
 * as unparsed text.
 */
using System;

namespace Benchmark.Core.Model.eFile
{
    public class eFileImportExcel
    {
        public string AttyFileNumber { get; set; }
        public string County { get; set; }
        public string AttyLastName { get; set; }
        public string AttyFirstName { get; set; }
        public string AttyMiddleName { get; set; }
        public string CurrentBeneficiary { get; set; }
        public string OriginalBeneficiary { get; set; }
        public string PropertyAddress1 { get; set; }
        public string PropertyAddress2 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
        public string LegalDescription { get; set; }
        public string GrantorLastorBusinessName { get; set; }
        public string GrantorFirstName { get; set; }
        public string GrantorMiddleName { get; set; }
        /// <summary>
        /// The balances and the rate are text here, and any numeric meaning is left to whoever
        /// reads them.
        /// </summary>
        public string OriginalPrincipalBal { get; set; }
        public string UnpaidPrincipalBal { get; set; }
        public string CurrentInterestRate { get; set; }
        public string DateofDOT { get; set; }
        public string RecordingDateDOT { get; set; }
        public string DOTReceptionNumber { get; set; }
        public string LoanType { get; set; }
        public string BreachStatement { get; set; }
        public string PropertyType { get; set; }
        public string AllorPortion { get; set; }
    }

    /// <summary>
    /// Has three address lines and no index, so nothing in it ties a party row to a particular case
    /// row.
    /// </summary>
    public class eFilePartyExcel
    {
        public string Type { get; set; }
        public string Name { get; set; }
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string Address3 { get; set; }
        public string City { get; set; }
        public string State { get; set; }
        public string Zip { get; set; }
    }
}
