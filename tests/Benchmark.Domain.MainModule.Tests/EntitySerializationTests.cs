/*
 * Sends entities through DataContractSerializer over a memory stream, as the services send them,
 * and checks only that reading back yields an object.
 */
using System.IO;
using System.Runtime.Serialization;
using Benchmark.Domain.MainModule.Entities;
using Xunit;

namespace Benchmark.Domain.MainModule.Tests
{
    /// <summary>The entities go through the data contract serializer, as the WCF services send them.</summary>
    public class EntitySerializationTests
    {
        private static void RoundTrip<T>(T entity)
        {
            var serializer = new DataContractSerializer(typeof(T));
            using (var stream = new MemoryStream())
            {
                serializer.WriteObject(stream, entity);
                // Rewinds the stream. Without this, ReadObject would start at the end of the
                // written data.
                stream.Position = 0;
                Assert.NotNull(serializer.ReadObject(stream));
            }
        }

        [Fact]
        public void A_new_case_without_court_type_or_open_year_round_trips()
        {
            // Only CaseID and CaseNumber are set; every other member keeps its default.
            RoundTrip(new cCase { CaseID = 5, CaseNumber = "2009 CF 000123" });
        }
    }
}
