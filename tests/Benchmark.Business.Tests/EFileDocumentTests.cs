using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Before an e-filing is submitted its documents are checked (EFile.ValidateDocuments): every filed document
    /// needs pages, evidence does not; the check is written to the e-filing log (041 dalLog on the fake SQL Server
    /// on 127.0.0.1) under the filing's number.
    /// </summary>
    public class EFileDocumentTests : IDisposable
    {
        private readonly CourtSql _sql = new CourtSql();

        private static eFile Filing(params eFileDocument[] documents)
        {
            var file = new eFile { CrossRefNumber = "2026000123" };
            foreach (var d in documents) file.Documents.Add(d);
            return file;
        }

        [Fact]
        public void FilingWithADocumentWithoutPagesIsIncompleteWhileEvidenceNeedsNone()
        {
            var user = new User { PartyId = 8 };
            var efile = new EFile(_sql.Connection, user, null, null, new List<ILog> { new dalLog(_sql.Connection, user, null) }, null, null, null, null, null, null, null);
            var evidence = new eFileDocument { Type = (int)DocumentType.Evidence, TempFileName = "photo.jpg", PageCount = 0 };

            Assert.Equal("", efile.ValidateDocuments(Filing(evidence, new eFileDocument { Type = (int)DocumentType.Pdf, TempFileName = "motion.pdf", PageCount = 3 })));
            Assert.Equal("false", efile.ValidateDocuments(Filing(evidence, new eFileDocument { Type = (int)DocumentType.Pdf, TempFileName = "motion.pdf", PageCount = 0 })));

            var logged = _sql.Server.Calls.Where(c => c.Text == "EXEC Web_InsertEFileLogEntry").ToList();
            Assert.Equal(2, logged.Count);
            Assert.Equal("VALIDATE EFILE DOCUMENTS", logged[0].Values["@Action"]);
            Assert.Equal(2026000123L, logged[0].Values["@FilingNumber"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}
