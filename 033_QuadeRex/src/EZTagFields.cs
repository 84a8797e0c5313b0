/*
 * Numbers the twenty record fields 1 to 20 in column order, with the same member names as
 * EZTagFieldStarts and EZTagFieldLengths.
 */
namespace QuadeRex
{
    public enum EZTagFields
    {
        T = 1,
        CitationNumber = 2,
        OfficerBadgeNumber = 3,
        CitationDate = 4,
        CitationTime = 5,
        Unknown1 = 6,
        TagState = 7,
        TagNumber = 8,
        ParkingMeterNumber = 9,
        Unknown2 = 10,
        Unknown3 = 11,
        StatuteNumber = 12,
        Unknown4 = 13,
        OfficerName = 14,
        VehicleMake = 15,
        VehicleColor = 16,
        VehicleStyle = 17,
        Unknown5 = 18,
        Comment1 = 19,
        Comment2 = 20
    }
}
