/*
 * Holds one fixed-width citation record as strings, with one property per column, so
 * GetCIDFromString in CIDDAL can fill it with Substring and ConvertFromCID can map it onto a
 * CitationEntity. The trailing comments give each column's width and its 1-based first and last
 * positions. The parser's Substring start equals the first position because the parser shifts each
 * line by one character. No value is converted here: dates, speeds, amounts and Y/N flags stay as
 * the trimmed text of their columns.
 */
namespace CIDDAO
{
    /// <summary>
    /// A plain data holder with no validation; any string can be assigned to any property.
    /// </summary>
    public class CIDEntity
    {
        /// <summary>
        /// Starts each listed property as string.Empty rather than null. Code that reads a
        /// CIDEntity not filled by the parser, such as the Trim().ToLower() calls in
        /// ConvertFromCID, then gets an empty string instead of a NullReferenceException.
        /// </summary>
        public CIDEntity()
        {
            UpdateType = string.Empty;
            CitationNumber = string.Empty;
            CheckDigit = string.Empty;
            CountyNumber = string.Empty;
            JurisdictionNumber = string.Empty;
            CityName = string.Empty;
            IssueAgencyType = string.Empty;
            IssueAgencyCode = string.Empty;
            IssueAgencyName = string.Empty;
            DayofWeek = string.Empty;
            OffenseDate = string.Empty;
            OffenseTime = string.Empty;
            OffenseTimeampm = string.Empty;
            DriverFirstName = string.Empty;
            DriverMiddleName = string.Empty;
            DriverLastName = string.Empty;
            DriverSuffix = string.Empty;
            StreetAddress = string.Empty;
            AddressdiffthanDriverLicense = string.Empty;
            City = string.Empty;
            StateofDriversAddress = string.Empty;
            ZipCode = string.Empty;
            Telephone = string.Empty;
            BirthDate = string.Empty;
            Race = string.Empty;
            Sex = string.Empty;
            Height = string.Empty;
            DriverLicenseNumber = string.Empty;
            DriverLicenseState = string.Empty;
            DriverLicenseClass = string.Empty;
            DriverLicenseExpireYear = string.Empty;
            CommercialVehicleCode = string.Empty;
            VehicleYear = string.Empty;
            VehicleMake = string.Empty;
            VehicleStyle = string.Empty;
            VehicleColor = string.Empty;
            HazardousMaterials = string.Empty;
            VehicleTagNumber = string.Empty;
            VehicleTrailerTagNumber = string.Empty;
            VehicleState = string.Empty;
            VehicleTagExpirationYear = string.Empty;
            CompanionCitation = string.Empty;
            ViolationLocation = string.Empty;
            DistanceFeet = string.Empty;
            DistanceMiles = string.Empty;
            DirectionN = string.Empty;
            DirectionS = string.Empty;
            DirectionE = string.Empty;
            DirectionW = string.Empty;
            OfNode = string.Empty;
            ActualSpeed = string.Empty;
            PostedSpeed = string.Empty;
            Hwy4Lane = string.Empty;
            HwyInterstate = string.Empty;
            ViolationCareless = string.Empty;
            ViolationDevice = string.Empty;
            ViolationRow = string.Empty;
            ViolationLane = string.Empty;
            ViolationPassing = string.Empty;
            ViolationChild = string.Empty;
            ViolationDUI = string.Empty;
            AlcoholLevel = string.Empty;
            ViolationSeatbelt = string.Empty;
            ViolationEquipment = string.Empty;
            ViolationTagExpired = string.Empty;
            ViolationTagLess = string.Empty;
            ViolationTagMore = string.Empty;
            ViolationInsurance = string.Empty;
            ViolationExpiredDriverLicense = string.Empty;
            ViolationExpDrLicenseLess = string.Empty;
            ViolationExpDrLicenseMore = string.Empty;
            ViolationInvalidDriverLicense = string.Empty;
            ViolationSuspendedLicense = string.Empty;
            OtherComments = string.Empty;
            ViolationCode = string.Empty;
            FLDLEditOverride = string.Empty;
            StateStatuteIndicator = string.Empty;
            Section = string.Empty;
            SubSection = string.Empty;
            CrashY = string.Empty;
            CrashN = string.Empty;
            PropertyDamageY = string.Empty;
            PropertyDamageN = string.Empty;
            PropertyDamageAmount = string.Empty;
            InjuryY = string.Empty;
            InjuryN = string.Empty;
            SeriousInjuryY = string.Empty;
            SeriousInjuryN = string.Empty;
            FatalInjuryY = string.Empty;
            FatalInjuryN = string.Empty;
            MethodofArrest = string.Empty;
            CriminalViolCourtAppRequired = string.Empty;
            InfractionCourtAppRequired = string.Empty;
            InfractionCourtNoAppRequired = string.Empty;
            CourtDate = string.Empty;
            CourtTime = string.Empty;
            CourtName = string.Empty;
            CourtAddress1 = string.Empty;
            CourtCity = string.Empty;
            CourtState = string.Empty;
            CourtZip = string.Empty;
            ArrestDeliveredTo = string.Empty;
            ArrestDeliveredDate = string.Empty;
            OfficerRank = string.Empty;
            OfficerFirstName = string.Empty;
            OfficerMiddleName = string.Empty;
            OfficerLastName = string.Empty;
            OfficerBadgeNumber = string.Empty;
            OfficerID = string.Empty;
            TrooperUnit = string.Empty;
            BAL08orAbove = string.Empty;
            DUIRefuse = string.Empty;
            DUIlicensesurrenderedYes = string.Empty;
            DUIlicensesurrenderedNo = string.Empty;
            DUIlicenseRSN = string.Empty;
            DUIeligibleY = string.Empty;
            DUIeligibleN = string.Empty;
            DUIeligibleRSN = string.Empty;
            DUIBARoff = string.Empty;
            Status = string.Empty;
            AggressiveDriverFlag = string.Empty;
            Criminalindicator = string.Empty;
            Fineamount = string.Empty;
        }

        /// <summary>
        /// Positions are 1-based and inclusive, so width is last minus first plus one. For example,
        /// CitationNumber at 002-008 is 8 - 2 + 1 = 7 characters, read as Substring(2, 7) from the
        /// line with its added leading space.
        /// </summary>
        public string UpdateType { get; set; }//1 position 001-001
        public string CitationNumber { get; set; }//7 positions 002-008
        public string CheckDigit { get; set; }//1 position 009-009
        /// <summary>
        /// Copied unchanged into CitationEntity.ViolationCountyName.
        /// </summary>
        public string CountyNumber { get; set; }//2 positions 010-011
        /// <summary>
        /// Copied unchanged into CitationEntity.JurisdictionNumber.
        /// </summary>
        public string JurisdictionNumber { get; set; }//2 positions 012-013
        /// <summary>
        /// CityName is the violation city and becomes CitationEntity.ViolationCityName. City at
        /// 179-198 is a separate column that goes to CitationEntity.City.
        /// </summary>
        public string CityName { get; set; }//20 positions 014-033
        public string IssueAgencyType { get; set; }//1 position  034-034
        public string IssueAgencyCode { get; set; }//2 positions 035-036
        /// <summary>
        /// Only the agency name is mapped, into CitationEntity.Agency.
        /// </summary>
        public string IssueAgencyName { get; set; }//20 positions 037-056
        public string DayofWeek { get; set; }//4 positions 057-060
        /// <summary>
        /// ConvertFromCID parses OffenseDate into ViolationDate with DateTime.TryParse and uses
        /// DateTime.MinValue when the text does not parse.
        /// </summary>
        public string OffenseDate { get; set; }//10 positions 061-070
        public string OffenseTime { get; set; }//5 positions 071-075
        public string OffenseTimeampm { get; set; }//1 position 076-076
        public string DriverFirstName { get; set; }//20 positions 077-096
        public string DriverMiddleName { get; set; }//20 positions 097-116
        public string DriverLastName { get; set; }//30 positions 117-146
        public string DriverSuffix { get; set; }//1 position 147-147
        public string StreetAddress { get; set; }//30 positions 148-177
        public string AddressdiffthanDriverLicense { get; set; }//1 position 178-178
        public string City { get; set; }//20 positions 179-198
        public string StateofDriversAddress { get; set; }//2 positions 199-200
        public string ZipCode { get; set; }//9 positions 201-209
        public string Telephone { get; set; }//10 positions 210-219
        /// <summary>
        /// BirthDate becomes CitationEntity.DOB through the same DateTime.TryParse, with
        /// DateTime.MinValue for blank or unparsable text.
        /// </summary>
        public string BirthDate { get; set; }//10 positions 220-229
        public string Race { get; set; } //1 position 230-230
        public string Sex { get; set; } //1 position 231-231
        /// <summary>
        /// The comment gives no width. The parser reads three characters with Substring(232, 3),
        /// which matches positions 232-234.
        /// </summary>
        public string Height { get; set; } //positions 232-234
        /// <summary>
        /// The widest identifier column. It is trimmed and copied unchanged into
        /// DriversLicenseNumber, as the license state and class are into their own CitationEntity
        /// members.
        /// </summary>
        public string DriverLicenseNumber { get; set; }//25 position 235-259
        public string DriverLicenseState { get; set; }//2 positions 260-261
        public string DriverLicenseClass { get; set; }//4 positions 262-265
        public string DriverLicenseExpireYear { get; set; }//4 positions 266-269
        public string CommercialVehicleCode { get; set; }//1 position 270-270
        public string VehicleYear { get; set; }//4 positions 271-274
        public string VehicleMake { get; set; }//15 positions 275-289
        public string VehicleStyle { get; set; }//10 positions 290-299
        public string VehicleColor { get; set; }//7 positions 300-306
        /// <summary>
        /// A one-character flag: ConvertFromCID turns "y" or "Y" into true and anything else, blank
        /// included, into false.
        /// </summary>
        public string HazardousMaterials { get; set; }//1 position 307-307
        public string VehicleTagNumber { get; set; }//10 positions 308-317
        public string VehicleTrailerTagNumber { get; set; }//10 positions 318-327
        public string VehicleState { get; set; }//2 positions 328-329
        public string VehicleTagExpirationYear { get; set; }//4 positions  330-333
        /// <summary>
        /// CompanionCitation follows the same Y rule when mapped.
        /// </summary>
        public string CompanionCitation { get; set; }//1 position 334-334
        public string ViolationLocation { get; set; }//35 positions 335-369
        public string DistanceFeet { get; set; }//5 positions 370-374
        public string DistanceMiles { get; set; }//5 positions 375-379
        /// <summary>
        /// Direction is spread over four one-character columns, one per compass point, each kept as
        /// its own string.
        /// </summary>
        public string DirectionN { get; set; }//1 position 380-380
        public string DirectionS { get; set; }//1 position 381-381
        public string DirectionE { get; set; }//1 position 382-382
        public string DirectionW { get; set; }//1 position 383-383
        public string OfNode { get; set; }//10 positions 384-393
        /// <summary>
        /// Speeds stay as text and are copied unchanged into ActualSpeed and PostedSpeed. The
        /// actual speed has three columns and the posted speed only two.
        /// </summary>
        public string ActualSpeed { get; set; }//3 positions 394-396
        public string PostedSpeed { get; set; }//2 positions 397-398
        public string Hwy4Lane { get; set; }//1 position 399-399
        public string HwyInterstate { get; set; }//1 position 400-400
        public string ViolationCareless { get; set; }//1 position 401-401
        public string ViolationDevice { get; set; }//1 position  402-402
        public string ViolationRow { get; set; }//1 position 403-403
        public string ViolationLane { get; set; }//1 position 404-404
        public string ViolationPassing { get; set; }//1 position 405-405
        public string ViolationChild { get; set; }//1 position 406-406
        public string ViolationDUI { get; set; }//1 position 407-407
        /// <summary>
        /// AlcoholLevel is the only column parsed as a number during mapping: decimal.TryParse
        /// turns it into CitationEntity.BAC, with 0 for blank or unparsable text.
        /// </summary>
        public string AlcoholLevel { get; set; }//4 positions 408-411
        public string ViolationSeatbelt { get; set; }//1 position 412-412
        public string ViolationEquipment { get; set; }//1 position 413-413
        public string ViolationTagExpired { get; set; }//1 position 414-414
        public string ViolationTagLess { get; set; }//1 position 415-415
        public string ViolationTagMore { get; set; }//1 position 416-416
        public string ViolationInsurance { get; set; }//1 position 417-417
        public string ViolationExpiredDriverLicense { get; set; }//1 position 418-418
        public string ViolationExpDrLicenseLess { get; set; }//1 position 419-419
        public string ViolationExpDrLicenseMore { get; set; }//1 position 420-420
        public string ViolationInvalidDriverLicense { get; set; }//1 position 421-421
        public string ViolationSuspendedLicense { get; set; }//1 position 422-422
        public string OtherComments { get; set; }//90 positions 423-512
        public string ViolationCode { get; set; }//3 positions 513-515
        public string FLDLEditOverride { get; set; }//1 position 516-516
        public string StateStatuteIndicator { get; set; }//1 position 517-517
        /// <summary>
        /// Section and SubSection, each trimmed, are concatenated into CitationEntity.StatuteNumber
        /// with no separator between them.
        /// </summary>
        public string Section { get; set; }//11 positions 518-528
        public string SubSection { get; set; }//11 positions 529-539
        /// <summary>
        /// Yes and no are separate columns here. The mapping to CitationEntity.Crash reads only
        /// CrashY, so CrashN does not change it.
        /// </summary>
        public string CrashY { get; set; }//1 position 540-540
        public string CrashN { get; set; }//1 position 541-541
        public string PropertyDamageY { get; set; }//1 position 542-542
        public string PropertyDamageN { get; set; }//1 position 543-543
        public string PropertyDamageAmount { get; set; }//6 positions 544-549
        public string InjuryY { get; set; }//1 position 550-550
        public string InjuryN { get; set; }//1 position 551-551
        public string SeriousInjuryY { get; set; }//1 position 552-552
        public string SeriousInjuryN { get; set; }//1 position 553-553
        public string FatalInjuryY { get; set; }//1 position 554-554
        public string FatalInjuryN { get; set; }//1 position 555-555
        public string MethodofArrest { get; set; }//1 position 556-556
        public string CriminalViolCourtAppRequired { get; set; }//1 position 557-557
        public string InfractionCourtAppRequired { get; set; }//1 position 558-558
        public string InfractionCourtNoAppRequired { get; set; }//1 position 559-559
        
        /// <summary>
        /// CourtDate is parsed into CitationEntity.CourtDate in the same way as the offense date.
        /// CourtTime stays as its own text.
        /// </summary>
        public string CourtDate { get; set; }//10 positions 560-569
        public string CourtTime { get; set; }//5 positions 570-574
        public string CourtName { get; set; }//30 positions 575-604
        public string CourtAddress1 { get; set; }//50 positions 605-654
        public string CourtCity { get; set; }//20 positions 655-674
        public string CourtState { get; set; }//2 positions 675-676
        public string CourtZip { get; set; }//9 positions 677-685
        public string ArrestDeliveredTo { get; set; }//22 positions 686-707
        public string ArrestDeliveredDate { get; set; }//10 positions 708-717
        public string OfficerRank { get; set; }//10 positions 718-727
        /// <summary>
        /// The officer's name parts and badge number are copied unchanged. OfficerName on the
        /// CitationEntity is set to empty rather than built from them.
        /// </summary>
        public string OfficerFirstName { get; set; }//15 positions 728-742
        public string OfficerMiddleName { get; set; }//15 positions 743-757
        public string OfficerLastName { get; set; }//20 positions 758-777
        public string OfficerBadgeNumber { get; set; }//10 positions 778-787
        public string OfficerID { get; set; }//5 positions 788-792
        public string TrooperUnit { get; set; }//15 positions 793-807
        public string BAL08orAbove { get; set; }//1 position 808-808
        /// <summary>
        /// DUIRefuse feeds CitationEntity.BACRefused with the same y/Y rule as the other flags.
        /// </summary>
        public string DUIRefuse { get; set; }//1 position 809-809
        public string DUIlicensesurrenderedYes { get; set; }//1 position 810-810
        public string DUIlicensesurrenderedNo { get; set; }//1 position 811-811
        public string DUIlicenseRSN { get; set; }//20 positions 812-831
        public string DUIeligibleY { get; set; }//1 position 832-832
        public string DUIeligibleN { get; set; }//1 position 833-833
        public string DUIeligibleRSN { get; set; }//20 positions 834-853
        public string DUIBARoff { get; set; }//20 positions 854-873
        /// <summary>
        /// Criminalindicator at position 876 is the last column a line must reach to be parsed at
        /// all, which is 877 characters once the leading space is added.
        /// </summary>
        public string Status { get; set; }//1 position 874-874
        public string AggressiveDriverFlag { get; set; }//1 position 875-875
        public string Criminalindicator { get; set; }//1 position 876-876
        /// <summary>
        /// The only column past that minimum. On a line of exactly 876 characters, it is read from
        /// the padding added in GetCIDFromString and trims to an empty string.
        /// </summary>
        public string Fineamount { get; set; }//7 positions 877-883
    }
}
