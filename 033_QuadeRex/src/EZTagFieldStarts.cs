/*
 * Gives each field's starting column, counted from 1 against the space-padded record; each start
 * plus its width is the next start, e.g. 2 + 10 = 12.
 */
namespace QuadeRex
{
public enum EZTagFieldStarts
{
    T = 1,
    CitationNumber = 2,
    OfficerBadgeNumber = 12,
    CitationDate = 17,
    CitationTime = 26,
    Unknown1 = 30,
    TagState = 35,
    TagNumber = 37,
    ParkingMeterNumber = 47,
    Unknown2 = 52,
    Unknown3 = 72,
    StatuteNumber = 76,
    Unknown4 = 81,
    OfficerName = 117,
    VehicleMake = 174,
    VehicleColor = 178,
    VehicleStyle = 181,
    Unknown5 = 183,
    Comment1 = 185,
    Comment2 = 225
}
}
