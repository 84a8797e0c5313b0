/*
 * Checks that adding a PDF to a recording document by its path attaches exactly one file and
 * leaves the caller's file where it was.
 */
using System;
using System.IO;
using Benchmark.Domain.MainModule.Entities.External.Recording;
using Xunit;

namespace Benchmark.Domain.MainModule.Tests
{
    /// <summary>A recording document takes its files by name.</summary>
    public class RecordingDocumentTests
    {
        [Fact]
        public void Adding_a_pdf_by_name_attaches_it_and_leaves_the_callers_file_in_place()
        {
            // A GUID name in the temp folder keeps runs from clashing. The finally block deletes
            // the file whether or not the assertions pass.
            string pdf = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".pdf");
            System.IO.File.WriteAllText(pdf, "%PDF-1.4 deed");
            try
            {
                var document = new Document("DEED", "LEON", "FL", DateTime.Today);
                document.AddFile(pdf, DateTime.Now);

                Assert.Single(document.Files);
                // The caller's file must still exist after AddFile, so it was not moved or
                // deleted.
                Assert.True(System.IO.File.Exists(pdf));
            }
            finally
            {
                System.IO.File.Delete(pdf);
            }
        }
    }
}
