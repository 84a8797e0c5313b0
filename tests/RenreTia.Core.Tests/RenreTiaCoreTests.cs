/*
 * Exercises RenreTia.Core types through XmlSerializer and through the BaseItemCollection helpers.
 * One test serializes a ForeClosure with the root name and extra type the auction service uses,
 * and checks the attribute layout of CASE_INFO, its parties and its financials. Another writes a
 * ForeclosurePayment and reads it back. The last two check that AddItem appends an item of the
 * collection's own type, that fields can be set and read by name, and that Sort orders by a named
 * property either way.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using System.Xml.Serialization;
using RenreTia.Core;
using Xunit;

namespace RenreTia.Core.Tests
{
    public class RenreTiaCoreTests
    {
        [Fact]
        public void ForeClosure_SerializedAsTheAuctionServiceDoes_GivesTheCaseInfoLayout()
        {
            // FileName is expected as RenreTiaID, case number, PropertyID padded to ten digits and
            // EventStatus: 7, 2011CA1, 0000004321 and C.
            var c = new AuctionCase { RenreTiaID = 7, CaseNumber = "2011CA1", PropertyID = "4321", EventStatus = "C", EventDate = "03/15/2024" };
            var party = (AuctionParty)c.Parties.AddItem();
            party.PartyName = "JANE DOE";
            // The ZIP+4 value is expected to split into _PartyZip5 "32771" and _PartyZip4 "1234".
            party.PartyZip = "32771-1234";
            var fee = (AuctionCaseFinancial)c.Financials.AddItem();
            // 12.5m carries one decimal place, so _Assessment is expected as "12.5" with no
            // padding zeros.
            fee.TotalFee = 12.5m;

            // as 052 Auction.CreateFile does, with its default RootNodeName
            var x = new XmlSerializer(typeof(ForeClosure), null, new Type[] { typeof(AuctionParty) }, new XmlRootAttribute("RENRETIA_INTERFACE"), "");
            var sw = new StringWriter();
            x.Serialize(sw, new ForeClosure { Case = c });
            XElement root = XElement.Parse(sw.ToString());

            Assert.Equal("7_2011CA1_0000004321_C.xml", c.FileName);
            Assert.Equal("RENRETIA_INTERFACE", root.Name.LocalName);
            XElement info = root.Element("CASE_INFO");
            Assert.Equal("2011CA1", (string)info.Attribute("_CaseNum"));
            Assert.Equal("4321", (string)info.Attribute("_CaseID"));
            Assert.Equal("FORCLOSURE", (string)info.Attribute("_CaseType"));
            // EventStatus "C" is expected to read as CANCEL.
            Assert.Equal("CANCEL", (string)info.Attribute("_CaseStatus"));
            XElement p = info.Element("PARTY_INFO").Element("PartyDetails");
            Assert.Equal("32771", (string)p.Attribute("_PartyZip5"));
            Assert.Equal("1234", (string)p.Attribute("_PartyZip4"));
            Assert.Equal("12.5", (string)info.Element("CASE_FINANCIALS").Element("FinancialDetails").Attribute("_Assessment"));
        }

        [Fact]
        public void ForeclosurePayment_WrittenAndReadBack_UsesThePaymentFileLayout()
        {
            var p = new ForeclosurePayment();
            p.CaseResult.CaseNumber = "2011CA1";
            p.CaseResult.PropertyID = "4321";
            var pay = (ForeClosurePaymentItem)p.CaseResult.Payments[0]; // the payment 052 fills
            pay.Amount = 250.75m;
            pay.TransID = 9;

            // ForeClosurePaymentItem is passed as an extra type so the serializer can handle the
            // items stored in Payments.
            var x = new XmlSerializer(typeof(ForeclosurePayment), new[] { typeof(ForeClosurePaymentItem) });
            var sw = new StringWriter();
            x.Serialize(sw, p);
            XElement root = XElement.Parse(sw.ToString());

            Assert.Equal("foreclosurepayment", root.Name.LocalName);
            XElement c = root.Element("CaseResult");
            // PropertyID is expected to be written as the CaseID element.
            Assert.Equal("4321", (string)c.Element("CaseID"));
            Assert.Equal("250.75", (string)c.Element("Payments").Element("Payment").Element("Amount"));

            var back = (ForeclosurePayment)x.Deserialize(new StringReader(sw.ToString()));
            Assert.Equal("4321", back.CaseResult.PropertyID);
            // Last() takes the payment read from the XML, since the deserialized object may also
            // hold the payment its constructor makes.
            Assert.Equal(250.75m, ((ForeClosurePaymentItem)back.CaseResult.Payments.Last()).Amount);
        }

        [Fact]
        public void BaseItemCollection_AddItemAppendsTypedItem_WhoseFieldsAreSetAndReadByName()
        {
            var col = new AuctionCases();
            // AddItem returns the base type but creates the collection's item type, which the
            // IsType check below confirms.
            BaseItem item = col.AddItem();
            item.SetFieldValue("CaseNumber", "2020CA9");

            Assert.IsType<AuctionCase>(Assert.Single(col));
            Assert.Equal("2020CA9", ((AuctionCase)item).CaseNumber);
            Assert.Equal("2020CA9", item.GetFieldValue("CaseNumber"));
        }

        [Fact]
        public void BaseItemCollection_SortsByAPropertyOfTheItemType()
        {
            var pays = new ForeClosurePaymentItems();
            foreach (decimal amount in new[] { 30m, 10m, 20m })
                ((ForeClosurePaymentItem)pays.AddItem()).Amount = amount;

            // true sorts ascending by Amount and false sorts descending.
            pays.Sort("Amount", true);
            Assert.Equal(new[] { 10m, 20m, 30m }, pays.Select(p => ((ForeClosurePaymentItem)p).Amount));
            pays.Sort("Amount", false);
            Assert.Equal(new[] { 30m, 20m, 10m }, pays.Select(p => ((ForeClosurePaymentItem)p).Amount));
        }
    }
}
