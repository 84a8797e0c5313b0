/*
 * Gathers the court domain's fixed codes into nested string constants and enums, with no behaviour
 * or shared state of its own. The string constants are compile-time literals that get copied into
 * the code reading them, so changing one needs those callers rebuilt. Enums without explicit
 * values number their members from zero in declaration order, so inserting or reordering a member
 * renumbers every member after it.
 */
using System.ComponentModel;

namespace Benchmark.Domain.MainModule.Constants
{
    public class CourtConstants
    {
        /// <summary>
        /// The different types of Charge Phases.
        /// </summary>
        public class ChargePhases
        {
            public const string InitialPhase = "I";
            public const string ProsecutorPhase = "P";
            public const string CourtPhase = "C";
        }

        /// <summary>
        /// Enumeration used to convey special use codes within the application.
        /// </summary>
        /// <remarks>
        /// Most often used to identify special government parties
        /// when searching cases or complex data where it is impractical
        /// to identify by a party type id.
        /// </remarks>
        public enum CasePartyTypeSpecialUseCode
        {
            /// <summary>
            /// NotSet comes first, so it has the value 0 and is what a default or unassigned field
            /// of this type holds.
            /// </summary>
            NotSet,
            Defendant,
            Plaintiff,
            Judge,
            Attorney,
            Agency,
            Officer,
            BondDepositor,
            BondInsurance,
            Victim,
            Witness,
            ParentGuardian,
            Other,
            Clerk,
            CountyClerk,
            System
        }

        /// <summary>
        /// Constants that are related to the party types.
        /// </summary>
        public class PartyTypes
        {
            /// <summary>
            /// Several names match CasePartyTypeSpecialUseCode, but the two are not linked.
            /// LawFirm, County, Employer, School, LienHolder, Owner and Magistrate have no member
            /// in that enum.
            /// </summary>
            public const string Plaintiff = "PLTF";
            public const string Defendant = "DEF";
            public const string Judge = "JDG";
            public const string Clerk = "CLK";
            public const string CountyClerk = "CTYCLK";
            public const string Attorney = "ATT";
            public const string BondDepositor = "BD";
            public const string BondInsurance = "BI";
            public const string Victim = "VICT";
            public const string Witness = "WIT";
            public const string ParentGuardian = "PG";
            public const string Officer = "OFF";
            public const string LawFirm = "LF";
            public const string Agency = "AGCY";
            public const string Other = "OTH";
            public const string System = "SYS";
            public const string County = "CTY";
            public const string Employer = "EMP";
            public const string School = "SCH";
            public const string LienHolder = "LH";
            public const string Owner = "OWNER";
            public const string Magistrate = "MAG";
        }

        /// <summary>
        /// Enumeration which aligns to the special use id for bond staus codes.
        /// </summary>
        public enum BondStatus
        {
            /// <summary>
            /// Values are set explicitly, so reordering the members keeps each number. NOTSET is 0
            /// and is therefore the default.
            /// </summary>
            NOTSET = 0,
            UNPOSTED = 1,
            POSTED = 2,
            FORFEITED = 3,
            ESTREATUREUNPAID = 4,
            ESTREATUREMOTIONED = 5,
            ESTREATUREPAID = 6,
            RELEASED = 7
        }

        /// <summary>
        /// Constants to represent case status codes.
        /// </summary>
        public static class CaseStatus
        {
            /// <summary>
            /// Each code carries a DescriptionAttribute holding display text, which is read through
            /// reflection on the field. The stored code differs from that text: for example, Closed
            /// is stored as "CLOS" but described as "Closed".
            /// </summary>
            [Description("Open")]
            public const string Open = "OPEN";
            [Description("Closed")]
            public const string Closed = "CLOS";
            [Description("Reopened")]
            public const string Reopened = "REOP";
            [Description("Deleted")]
            public const string Deleted = "DELETED";            
            [Description("Pending")]
            public const string Pending = "PEND";
            [Description("E-File Pending")]
            public const string PendingEFile = "EFILEP";
            [Description("Booking Pending")]
            public const string PendingBooking = "BOOKINGP";
            [Description("Warrant Pending")]
            public const string PendingWarrant = "WARRANTP";
        }

        /// <summary>
        /// Members take the implicit values 0 through 11 in order; for example, Interest is 9 and
        /// PercentDisburseFromBaseFineAmount is 11.
        /// </summary>
        public enum FeeCalculationTypes
        {
            FlatFeeAddToTotal,
            FlatFeeDisburseFromTotal,
            PercentAddToTotal,
            PercentDisburseFromTotal,
            CustomCalcAddToTotal,
            CustomCalcDisburseFromTotal,
            DisburseFromBaseFineAmount,
            PercentDisburseFromBaseFineAmountRemainder,
            PercentOfBaseFineAmountAddToTotal,
            Interest,
            FlatFeeAddtoTotalBasedOnCount,
            PercentDisburseFromBaseFineAmount
        }

        /// <summary>
        /// Names overlap with FeeCalculationTypes but the numbers do not.
        /// PercentDisburseFromBaseFineAmount is 7 here and 11 there, so casting 7 across to
        /// FeeCalculationTypes yields PercentDisburseFromBaseFineAmountRemainder, a different
        /// member.
        /// </summary>
        public enum FeeDisbursementTypes
        {
            CourtCost,
            Fine,
            NonCaseFee,
            Restitution,
            Bond,
            FineSurcharge,
            CrimeStoppersTrustFund,
            PercentDisburseFromBaseFineAmount,
            PercentOfBaseFineAddToTotal,
            Interest,
            FlatFeeAddToTotalBasedOnCount
        }

        /// <summary>
        /// The first five members match FeeDisbursementTypes in both name and value, from CourtCost
        /// at 0 through Bond at 4. From 5 on they diverge: 5 is SuretyBond here but FineSurcharge
        /// there.
        /// </summary>
        public enum FeeTypes
        {
            CourtCost,
            Fine,
            NonCaseFee,
            Restitution,
            Bond,
            SuretyBond,
            ServiceFee,
            FilingFee,
            FilingFeeRequireCount
        }

        /// <summary>
        /// Each category code is its member name written in upper case.
        /// </summary>
        public static class PaymentCategories
        {
            public const string Bond = "BOND";
            public const string Cash = "CASH";
            public const string Check = "CHECK";
            public const string Credit = "CREDIT";
            public const string Other = "OTHER";
        }
    }
}
