/*
 * Holds one fixed-width record as trimmed strings, one property per column, filled by
 * EZTagDAO.GetEZTagFromString and read by ConvertFromEZTag.
 */
namespace QuadeRex
{
    public class EZTagEntity
    {
        /// <summary>
        /// Every property starts as an empty string, so an instance can be trimmed and measured
        /// without null checks; ConvertFromEZTag calls Trim on the comments and Length on
        /// CitationTime.
        /// </summary>
        public EZTagEntity()
        {
            this.T = string.Empty;
            this.CitationNumber = string.Empty;
            this.OfficerBadgeNumber = string.Empty;
            this.CitationDate = string.Empty;
            this.CitationTime = string.Empty;
            this.Unknown1 = string.Empty;
            this.TagState = string.Empty;
            this.TagNumber = string.Empty;
            this.ParkingMeterNumber = string.Empty;
            this.Unknown2 = string.Empty;
            this.Unknown3 = string.Empty;
            this.StatuteNumber = string.Empty;
            this.Unknown4 = string.Empty;
            this.OfficerName = string.Empty;
            this.VehicleMake = string.Empty;
            this.VehicleColor = string.Empty;
            this.VehicleStyle = string.Empty;
            this.Unknown5 = string.Empty;
            this.Comment1 = string.Empty;
            this.Comment2 = string.Empty;
        }

        /// <summary>
        /// T and Unknown1 to Unknown5 are parsed but not copied into the CitationEntity by
        /// ConvertFromEZTag.
        /// </summary>
        public string T { get; set; }
        public string CitationNumber { get; set; }
        public string OfficerBadgeNumber { get; set; }

        /// <summary>
        /// Kept as raw text; ConvertFromEZTag combines them into one DateTime, reading CitationTime
        /// as HHmm.
        /// </summary>
        public string CitationDate { get; set; }
        public string CitationTime { get; set; }

        public string Unknown1 { get; set; }
        public string TagState { get; set; }
        public string TagNumber { get; set; }

        public string ParkingMeterNumber { get; set; }
        public string Unknown2 { get; set; }
        public string Unknown3 { get; set; }

        public string StatuteNumber { get; set; }
        public string Unknown4 { get; set; }
        public string OfficerName { get; set; }
        public string VehicleMake { get; set; }
        public string VehicleColor { get; set; }
        public string VehicleStyle { get; set; }
        public string Unknown5 { get; set; }
        public string Comment1 { get; set; }
        public string Comment2 { get; set; }
    }
}
