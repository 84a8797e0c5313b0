/*
 * Checks that Static.FieldByName reads a named property's value from an object and returns null
 * for an unknown name or a null object.
 */
using FENRIZA.Utilities.Reflection;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
    public class ReflectionTests
    {
        private class Sample
        {
            public string CaseNumber { get; set; }
            /// <summary>
            /// The indexer gives the type an indexed property beside CaseNumber, and a lookup by
            /// name must still return CaseNumber's value.
            /// </summary>
            public string this[int i] { get { return "indexed"; } }
        }

        [Fact]
        public void FieldByName_ReadsThePropertyValue()
        {
            Assert.Equal("2024-CF-1", Static.FieldByName(new Sample { CaseNumber = "2024-CF-1" }, "CaseNumber"));
        }

        [Fact]
        public void FieldByName_UnknownNameOrNullItemGivesNull()
        {
            Assert.Null(Static.FieldByName(new Sample(), "NoSuchField"));
            // A null item throws inside; the error is swallowed and null comes back.
            Assert.Null(Static.FieldByName(null, "CaseNumber"));
        }
    }
}
