/*
 * Static helpers: one copies a Benchmark case's type code and case number into a LegalXML civil
 * case, and the other reads the AutoAssessFee setting as a flag.
 */
using System;
using System.Linq;
using Oasis.LegalXml.CourtFiling.v40.Civil;
using FENRIZA.AppServices;

namespace Benchmark.Business
{
    public class eFileUtility
    {
        public static void BenchmarkToPortal(Benchmark.Core.CourtCase courtCase, CivilCaseType civilCase)
        {
            // Both values are wrapped by the NIEM string helper into the list form the civil case
            // type stores.
            civilCase.ActivityDescriptionText = Niem.NiemCore.v20.NiemStringHelper<Niem.NiemCore.v20.TextType>.ToList(courtCase.CourtTypeCode);
            civilCase.CaseTrackingID = Niem.NiemCore.v20.NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(courtCase.CaseNumber);
        }

        /// <summary>
        /// Returns false when the setting can't be read, is empty, or is not a bool string.
        /// bool.TryParse accepts "true" or "false" in any case.
        /// </summary>
        public static bool AutoAssess()
        {
            bool result = false;
            string file = "";

            try
            {
                file = AppSetting.AsString("AutoAssessFee") ?? "";
            }
            catch
            { result = false; }

            if (file != "")
            {
                bool.TryParse(file, out result);
            }

            return result;
        }
    }
}
