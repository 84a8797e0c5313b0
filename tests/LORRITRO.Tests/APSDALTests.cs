/*
 * Runs the APSDAL citation reader end to end against a throwaway folder tree. The test writes one
 * form XML into an inbox and points the prefix-1 settings at the inbox, outbox and error box. It
 * then starts the citation settings singleton over those in-memory settings, reads the citations
 * and checks how form fields land on the single citation that comes back.
 */
using System;
using System.IO;
using System.Linq;
using CitationDataReader;
using Xunit;

namespace LORRITRO.Tests
{
    public class APSDALTests
    {
        [Fact]
        public void GetCitations_ReadsApsFormXmlFromTheFolder()
        {
            // A new GUID in the folder name gives each run its own tree, so leftovers from an
            // earlier run cannot be read as input.
            string root = Path.Combine(Path.GetTempPath(), "aps-" + Guid.NewGuid().ToString("N"));
            string inbox = Path.Combine(root, "in"), outbox = Path.Combine(root, "out"), errors = Path.Combine(root, "err");
            Directory.CreateDirectory(inbox); Directory.CreateDirectory(outbox); Directory.CreateDirectory(errors);
            File.WriteAllText(Path.Combine(inbox, "R2024-17.xml"),
@"<?xml version=""1.0""?>
<Form>
  <FormMetaData><FormNumber>R2024-17</FormNumber><IncidentDate>2024-03-15T22:10:00</IncidentDate><CustomerId>CITYPD</CustomerId></FormMetaData>
  <Officer><BadgeNumber>310</BadgeNumber><FirstName>OTTO</FirstName><LastName>FFICER</LastName></Officer>
  <Defendant><FirstName>DEE</FirstName><LastName>FENDANT</LastName><DateOfBirth>1992-02-29T00:00:00</DateOfBirth><Gender><Code>F</Code></Gender></Defendant>
  <Vehicle><Hazmat><Code>Y</Code></Hazmat><RegistrationNumber>PLT9</RegistrationNumber></Vehicle>
  <Location><Direction><Code>North</Code></Direction><Street><Description>ELM AVE</Description></Street></Location>
  <Court><ArrestDate>2024-03-15T23:00:00</ArrestDate></Court>
  <Violation><ViolationCode>316.193</ViolationCode><DuiTestResult>0.09</DuiTestResult></Violation>
</Form>");

            // Every key carries the "1_" prefix, the same value the reader is given as DAOPrefix
            // below.
            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox + "/";
            settings.Values["1_ErrorBox"] = errors + "/";
            // The start arguments are name, mode, setting group and interval. Init runs before the
            // reader is built, so the singleton already holds these in-memory settings when the
            // reader is created.
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            var citations = new LORRITRO.APSDAL { DAOPrefix = "1" }.GetCitations();

            // Joining the text of every error file and comparing it with "" makes a failed read
            // show its error text in the assertion message, not just a file count.
            Assert.Equal("", string.Join("", Directory.GetFiles(errors, "*.error.txt").Select(File.ReadAllText)));
            // Assert.Single returns the one citation and fails on zero or several.
            var c = Assert.Single(citations);
            Assert.Equal("R2024-17", c.CitationNumber);
            Assert.Equal("CITYPD", c.Agency);
            Assert.Equal("DEE", c.FirstName);
            Assert.Equal("F", c.Gender);
            // The form has Hazmat code Y, direction North, an ArrestDate and a DuiTestResult of
            // 0.09, and each of these four is expected to set a true flag.
            Assert.True(c.HazardousMaterials);
            Assert.True(c.DirectionN);
            Assert.True(c.CriminalCourtAppearanceRequired);
            Assert.True(c.BAL08OrAbove);
            // Recursive delete removes the inbox, outbox and error box together.
            Directory.Delete(root, true);
        }
    }
}
