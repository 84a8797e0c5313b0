/*
 * Checks that the Word processor reads {placeholder} fields from a .docx and matches them to
 * stored template fields. WordFile builds a minimal .docx package in memory: a content-types part,
 * the package relationship, and a document part with one paragraph per string. NewProcessor wires
 * a DocumentTemplateInfo whose only template provider is the given fake. The JSON the processor
 * returns is parsed back with DocumentTemplateInformation.FromJson for the checks.
 */
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using Benchmark.Business.Word;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Document templates: the fields a Word template asks for are read from its {placeholders}
    /// (AsposeWordsProcessor.GetFieldListFromWord) and matched to the court's template fields.
    /// </summary>
    public class TemplateFieldTests
    {
        /// <summary>
        /// Each string becomes one paragraph holding one run. The text is XML-escaped, so angle
        /// brackets in a placeholder stay literal text.
        /// </summary>
        private static byte[] WordFile(params string[] paragraphs)
        {
            // The WordprocessingML main namespace, bound to the w prefix in document.xml.
            const string w = "http://schemas.openxmlformats.org/wordprocessingml/2006/main";
            var body = new StringBuilder();
            foreach (var p in paragraphs)
                body.Append("<w:p><w:r><w:t xml:space=\"preserve\">").Append(System.Security.SecurityElement.Escape(p)).Append("</w:t></w:r></w:p>");
            using (var ms = new MemoryStream())
            {
                // leaveOpen true keeps the MemoryStream usable after the archive is disposed. The
                // archive must be disposed first so its central directory is written before
                // ToArray.
                using (var zip = new ZipArchive(ms, ZipArchiveMode.Create, true))
                {
                    void Add(string name, string text)
                    {
                        // Disposing the writer flushes the text and closes the entry. In Create
                        // mode a ZipArchive allows only one open entry at a time.
                        using (var s = new StreamWriter(zip.CreateEntry(name).Open())) s.Write(text);
                    }
                    // The content-types part declares the main document part's type, which an OPC
                    // package needs in order to read it.
                    Add("[Content_Types].xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\"><Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/><Default Extension=\"xml\" ContentType=\"application/xml\"/><Override PartName=\"/word/document.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml\"/></Types>");
                    // The package relationship points at word/document.xml as the main document.
                    Add("_rels/.rels", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"http://schemas.openxmlformats.org/package/2006/relationships\"><Relationship Id=\"rId1\" Type=\"http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument\" Target=\"word/document.xml\"/></Relationships>");
                    Add("word/document.xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><w:document xmlns:w=\"" + w + "\"><w:body>" + body + "</w:body></w:document>");
                }
                return ms.ToArray();
            }
        }

        /// <summary>
        /// The user has PartyId 4, every other provider list is empty, and the six trailing
        /// dependencies are null.
        /// </summary>
        private static AsposeWordsProcessor NewProcessor(FakeDocumentTemplates templates)
        {
            var info = new DocumentTemplateInfo(new ConnectionInfo(), new User { PartyId = 4 }, new List<IReport>(), new List<ISettings>(), new List<ILog>(),
                new List<IDocumentTemplate> { templates }, new List<IQuery>(), new List<IDocumentTemplateHelper>(), new List<ICase>(), new List<IInCourt>(),
                new List<IAudit>(), null, null, null, null, null, null);
            return new AsposeWordsProcessor(info, null);
        }

        [Fact]
        public void PlaceholdersBecomeTemplateFieldsWithTheirDisplayNames()
        {
            var templates = new FakeDocumentTemplates();
            // Field id 11, named CaseNumber, is what the <CaseNumber> part of the first
            // placeholder must match.
            templates.Fields.Add(new DocumentTemplateField { DocumentTemplateFieldID = 11, FieldName = "CaseNumber" });
            // The first placeholder has the form {<name>[display]path}. The second paragraph holds
            // a bare {Signature} and a bare {Case.CaseNumber}.
            var word = WordFile("In case {<CaseNumber>[Case No]Case.CaseNumber} the court orders:", "Signed {Signature} on {Case.CaseNumber}");

            string json = NewProcessor(templates).GetFieldListFromWord(word, new DocumentTemplate { Prompts = new DocumentTemplatePrompts() });
            var fields = DocumentTemplateInformation.FromJson(json).SingleValues;

            // The bracketed text becomes Display, the trailing path becomes Field, and the
            // angle-bracket name links the stored template field.
            var caseNo = fields.Single(x => x.Display == "Case No");
            Assert.Equal("Case.CaseNumber", caseNo.Field);
            Assert.Equal(11, caseNo.TemplateField.DocumentTemplateFieldID);
            Assert.False(caseNo.Sign);
            // The Signature placeholder is flagged for signing, and the case number field is not.
            Assert.True(fields.Single(x => x.Field == "Signature").Sign);
            // A bare placeholder uses its path as its display name. It is listed separately from
            // the named placeholder that has the same path.
            Assert.Single(fields, x => x.Display == "Case.CaseNumber");
        }
    }
}
