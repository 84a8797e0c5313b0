using System;

namespace FENRIZA.Utilities.eFile
{
    public class Compliance
    {
        /// <summary>
        /// The type of Compliance that is required.  i.e. FINGERPRINTING
        /// </summary>
        public string ComplianceType { get; set; }
        /// <summary>
        /// The date that the Compliance is required by the Defendant in the eFile.
        /// </summary>
        public DateTime RequiredBy { get; set; }
    }
}
