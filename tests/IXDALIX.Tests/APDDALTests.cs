using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace IXDALIX.Tests
{
    public class APDDALTests
    {
        [Fact]
        public void GetCitations_ReadsBrokerCitationXml()
        {
            string root = Path.Combine(Path.GetTempPath(), "ijis-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            File.WriteAllText(Path.Combine(inbox, "A77.xml"),
@"<?xml version=""1.0""?>
<Citation xmlns=""http://www.maximus.com/justice/IJISBroker/XSD/"" xmlns:j=""http://www.it.ojp.gov/jxdm/3.0.3"">
  <j:ActivityID><j:ID>A77</j:ID></j:ActivityID>
  <j:ActivityDate>2024-03-15</j:ActivityDate>
  <j:ActivityTime>14:30:00</j:ActivityTime>
  <CitationSubject>
    <j:PersonName><j:PersonGivenName>ANN</j:PersonGivenName><j:PersonSurName>KAY</j:PersonSurName></j:PersonName>
    <j:PersonBirthDate>1985-07-08</j:PersonBirthDate>
  </CitationSubject>
</Citation>");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_ErrorBox"] = errors + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new IXDALIX.APDDAL { DAOPrefix = "1" }.GetCitations();

            Assert.Equal("", string.Join("", Directory.GetFiles(errors, "*.error.txt").Select(File.ReadAllText)));
            var c = Assert.Single(citations);
            Assert.Equal("A77", c.CitationNumber);
            Assert.Equal(new DateTime(2024, 3, 15, 14, 30, 0), c.ViolationDate);
            Assert.Equal("ANN", c.FirstName);
            Assert.Equal("KAY", c.LastName);
            Assert.Equal(new DateTime(1985, 7, 8), c.DOB);
            Directory.Delete(root, true);
        }
    }
}
