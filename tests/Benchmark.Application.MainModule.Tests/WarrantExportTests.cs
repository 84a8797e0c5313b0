/*
 * Checks the XML that the private SerializeWarrantsCustom builds for the unexecuted-warrant feed.
 * Export sets up the two origin service settings, builds the service through Fakes.Create and
 * invokes the method by reflection; Namespaces binds the j and nc prefixes the XPath queries use.
 * One test expects warrants that share a number to be merged into one element carrying every case
 * number in input order, plus the origin state and county. The other test checks the person
 * element, the translated sex code and the reference from the court order to the person.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Xml;
using Benchmark.Application.MainModule.WarrantManagement;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Domain.MainModule.Warrants;
using Moq;
using Xunit;

namespace Benchmark.Application.MainModule.Tests
{
    /// <summary>The unexecuted-warrant feed: the warrant set is condensed by warrant number and sent as NIEM/Jxdm XML.</summary>
    public class WarrantExportTests
    {
        private static Warrant NewWarrant(int cpaId, string number, string caseNumber, string gender)
        {
            // Only the ID, number, case number and gender vary between tests; the other fields are
            // fixed so the checks can look for the same text.
            return new Warrant
            {
                CaseProcessActionID = cpaId,
                WarrantNumber = number,
                CaseNumber = caseNumber,
                WarrantDescription = "BENCH WARRANT",
                IssuedTo = "DOE, JOHN",
                Gender = gender,
                StatusCode = "A",
                IssuingAgencyName = "SHERIFF",
                DocumentInfo = new WarrantDocument[0]
            };
        }

        /// <summary>
        /// The set the feed sends for warrants whose documents are already converted (the
        /// document conversion needs the image service and is not part of these rules).
        /// </summary>
        private static XmlDocument Export(params Warrant[] warrants)
        {
            var services = new Mock<IServiceRepository>();
            // Both lookups use the Jail Web Service category; the test expects the two values
            // under the ORIGIN identification in state-then-county order.
            services.Setup(r => r.GetServiceSetting("Jail Web Service", "OriginStateCode")).Returns(new cServiceSetting { SettingValue = "FL" });
            services.Setup(r => r.GetServiceSetting("Jail Web Service", "OriginCounty")).Returns(new cServiceSetting { SettingValue = "LEON" });

            var service = Fakes.Create<WarrantManagementService>(services.Object);
            MethodInfo serialize = typeof(WarrantManagementService).GetMethod("SerializeWarrantsCustom", BindingFlags.NonPublic | BindingFlags.Instance);
            // Invoke wraps any exception thrown by the method in a TargetInvocationException, so a
            // failure inside the serializer is reported as that type.
            return (XmlDocument)serialize.Invoke(service, new object[] { warrants });
        }

        private static XmlNamespaceManager Namespaces(XmlDocument doc)
        {
            var ns = new XmlNamespaceManager(doc.NameTable);
            ns.AddNamespace("j", "http://niem.gov/niem/domains/jxdm/4.0");
            ns.AddNamespace("nc", "http://niem.gov/niem/niem-core/2.0");
            return ns;
        }

        [Fact]
        public void Warrants_with_one_number_are_sent_once_with_all_their_case_numbers()
        {
            // Warrants 1 and 2 share W-100 with different case numbers, and warrant 3 has its own
            // number, so two elements are expected.
            XmlDocument doc = Export(
                NewWarrant(1, "W-100", "2009 CF 000123", "M"),
                NewWarrant(2, "W-100", "2010 CF 000007", "M"),
                NewWarrant(3, "W-200", "2011 MM 000042", "F"));
            var ns = Namespaces(doc);

            XmlNodeList sent = doc.SelectNodes("/j:WarrantSet/j:Warrant", ns);
            Assert.Equal(2, sent.Count);

            // Case numbers are ActivityIdentification entries whose category text is CASE
            // NUMBER(S); the expected order follows the input order.
            var caseNumbers = sent[0].SelectNodes("nc:ActivityIdentification[nc:IdentificationCategoryText='CASE NUMBER(S)']/nc:IdentificationID", ns)
                .Cast<XmlNode>().Select(n => n.InnerText).ToArray();
            Assert.Equal(new[] { "2009 CF 000123", "2010 CF 000007" }, caseNumbers);

            var origin = sent[0].SelectNodes("nc:ActivityIdentification[nc:IdentificationCategoryText='ORIGIN']/nc:IdentificationID", ns)
                .Cast<XmlNode>().Select(n => n.InnerText).ToArray();
            Assert.Equal(new[] { "FL", "LEON" }, origin);
        }

        [Fact]
        public void The_person_is_sent_as_a_niem_person_with_fbi_sex_code_and_referenced_by_the_order()
        {
            // The lowercase x is not a known gender, and the test expects it to be sent as the
            // code U.
            XmlDocument doc = Export(NewWarrant(3, "W-200", "2011 MM 000042", "x"));
            var ns = Namespaces(doc);

            XmlNode warrant = doc.SelectSingleNode("/j:WarrantSet/j:Warrant", ns);
            XmlNode person = warrant.SelectSingleNode("nc:EntityPerson", ns);
            Assert.NotNull(person);
            Assert.Contains("U", person.InnerXml);
            Assert.Contains("DOE, JOHN", person.InnerText);

            XmlNode subject = warrant.SelectSingleNode("j:CourtOrderDesignatedSubject/nc:RoleOfPersonReference", ns);
            // The ref attribute lives in the structures namespace, so it is read by local name
            // plus that namespace rather than through a prefix.
            Assert.Equal("1", subject.Attributes["ref", "http://niem.gov/niem/structures/2.0"].Value);
        }
    }
}
