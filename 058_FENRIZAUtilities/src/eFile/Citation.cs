using System;
namespace FENRIZA.Utilities.eFile
{
    public class Citation
    {
        /// <summary>
        /// The Court Case Number for the Citation
        /// </summary>
        public string CitationNumber { get; set; }
        /// <summary>
        /// Indicates if the Citation has Crash Information Attached.
        /// </summary>
        public bool Crash { get; set; }
        /// <summary>
        /// Whether or Not the Vehicle in the Citation is a Commercial Vehicle.
        /// </summary>
        public bool CommercialVehicle { get; set; }
        /// <summary>
        /// Any comments made on the Citation.
        /// </summary>
        public string Comments { get; set; }
        /// <summary>
        /// The Location of the Violation
        /// </summary>
        public string ViolationLocation { get; set; }
        /// <summary>
        /// The Defendant's Blood Alcohol Level if they were cited for DUI.
        /// </summary>
        public Nullable<decimal> BloodAlcoholLevel { get; set; }
        public bool DUIRefused { get; set; }
        /// <summary>
        /// The Make of the Vehicle in the Citation
        /// </summary>
        public string VehicleMake { get; set; }
        /// <summary>
        /// The Model of the Vehicle in the Citation
        /// </summary>
        public string VehicleModel { get; set; }
        /// <summary>
        /// The Color of the Vehicle in the Citation
        /// </summary>
        public string VehicleColor { get; set; }
        /// <summary>
        /// The Year of the Vehicle in the Citation
        /// </summary>
        public Nullable<int> VehicleYear { get; set; }
        /// <summary>
        /// The License Plate number of the Vehicle in the Citation
        /// </summary>
        public string TagNumber { get; set; }
        /// <summary>
        /// The State of the License Plate for the Vehicle in the Citation
        /// </summary>
        public string TagState { get; set; }
        /// <summary>
        /// The Year that the License Plate for the Vehicle in the Citation Expires.
        /// </summary>
        public Nullable<int> TagExpirationYear { get; set; }
        /// <summary>
        /// The Month that the License Plate of the Vehicle expires.
        /// </summary>
        public Nullable<int> TagExpirationMonth { get; set; }
        /// <summary>
        /// If the Violation was a speeding violation this is the integer of the actual recorded speed by the citing officer.
        /// </summary>
        public Nullable<int> ActualSpeed { get; set; }
        /// <summary>
        /// If the Violation was a speeding violation this is the integer of the posted speed where the Violation Occured.
        /// </summary>
        public Nullable<int> PostedSpeed { get; set; }
        /// <summary>
        /// The Date of the Violation
        /// </summary>
        public Nullable<DateTime> ViolationDate { get; set; }
        public bool CriminalIndicator { get; set; }
        /// <summary>
        /// Indicates if the Violation resulting from the Citation resulted in an injury component of the Violation.
        /// </summary>
        public bool Injury { get; set; }
        /// <summary>
        /// Indicates if the Violation resulting from the Citation resulted in any property damage component of the Violation.
        /// </summary>
        public bool PropertyDamage { get; set; }
        /// <summary>
        /// The OfficerPartyId for the Officer on the Citation.
        /// </summary>
        public Nullable<int> OfficerPartyID { get; set; }
        /// <summary>
        /// The VIN Number for the Vehicle involved in the Citation
        /// </summary>
        public string VIN { get; set; }
        /// <summary>
        /// Indicates if the Citation involves a Vehicle carrying Hazardous Materials.
        /// </summary>
        public bool HazardousMaterials { get; set; }
    }
}
