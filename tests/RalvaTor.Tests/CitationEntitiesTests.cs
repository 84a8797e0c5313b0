/*
 * Checks that a CitationEntities set saved with SaveToXML to a temporary file that already holds
 * other text can be loaded back with LoadXMLFromFile. The one citation must come back with its
 * number, last name and date, and with its single charge's statute section and fine.
 */
using System;
using System.Collections.Generic;
using System.IO;
using RalvaTor;
using Xunit;

namespace RalvaTor.Tests
{
    public class CitationEntitiesTests
    {
        [Fact]
        public void CitationEntities_SavedOverAnOldFile_AreReadBackWithTheirCharges()
        {
            var set = new CitationEntities();
            var cit = new CitationEntity { CitationNumber = "A1B2C3D", LastName = "Doe", CitationDate = new DateTime(2024, 5, 6) };
            cit.Charges = new List<CitationCharge> { new CitationCharge { StatuteSection = "316.183", Fine = 150 } };
            set.Citations.Add(cit);
            string file = Path.Combine(Path.GetTempPath(), "ralvator-test-" + Guid.NewGuid().ToString("N") + ".xml");
            // The file exists with other content before the save, so the save writes over an
            // existing file rather than creating a new one.
            File.WriteAllText(file, "old");
            try
            {
                set.SaveToXML(file);
                CitationEntities back = CitationEntities.LoadXMLFromFile(file);

                CitationEntity read = Assert.Single(back.Citations);
                Assert.Equal("A1B2C3D", read.CitationNumber);
                Assert.Equal("Doe", read.LastName);
                Assert.Equal(new DateTime(2024, 5, 6), read.CitationDate);
                CitationCharge charge = Assert.Single(read.Charges);
                Assert.Equal("316.183", charge.StatuteSection);
                Assert.Equal(150, charge.Fine);
            }
            finally { File.Delete(file); }
        }
    }
}
