/*
 * Gives each record field's width in characters; each member pairs with the same-named
 * EZTagFieldStarts member, and the widths sum to 264.
 */
namespace QuadeRex
{
public enum EZTagFieldLengths
{
    T = 1,
    CitationNumber = 10,
    OfficerBadgeNumber = 5,
    CitationDate = 9,
    CitationTime = 4,
    Unknown1 = 5,
    TagState = 2,
    TagNumber = 10,
    ParkingMeterNumber = 5,
    Unknown2 = 20,
    Unknown3 = 4,
    StatuteNumber = 5,
    Unknown4 = 36,
    OfficerName = 57,
    VehicleMake = 4,
    VehicleColor = 3,
    VehicleStyle = 2,
    Unknown5 = 2,
    Comment1 = 40,
    Comment2 = 40
}
}
