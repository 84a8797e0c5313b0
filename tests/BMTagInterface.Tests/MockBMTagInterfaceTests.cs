/*
 * Checks the mock tag lookup: tag " 123 " in FL gives one party with a 60 by 80 photo, and "0123"
 * gives null rather than an empty list.
 */
using System.Drawing;
using BMTagInterface;
using SydeRen;
using Xunit;

namespace BMTagInterface.Tests
{
    public class MockBMTagInterfaceTests
    {
        [Fact]
        public void GetPartiesByTag_KnownTagGivesOnePartyWithPhoto_OtherTagsGiveNull()
        {
            IBMTagInterface tags = new MockBMTagInterface();

            PartyDTO party = Assert.Single(tags.GetPartiesByTag(" 123 ", "FL"));
            Assert.Equal("Skaro", party.LastName);
            Assert.Equal("32771", party.Zip);
            Image photo = party.PhotoImage;
            Assert.NotNull(photo);
            Assert.Equal(new Size(60, 80), photo.Size);

            // The match is on text, not on number: a leading zero finds nothing, although
            // surrounding spaces did not stop a match.
            Assert.Null(tags.GetPartiesByTag("0123", "FL"));
        }
    }
}
