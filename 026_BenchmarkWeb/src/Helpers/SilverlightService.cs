using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Benchmark.Core;
using BenchmarkWeb.Models;
using Newtonsoft.Json;
using WebSupergoo.ABCpdf11;

namespace BenchmarkWeb.Helpers
{
    /// <summary>
    /// Document and report checks shared by the image viewer (ImageController, ImageHandlerWordHighlighting.ashx)
    /// and PrintController: a docket document page with its search words highlighted, report parameter checks,
    /// and a one-page PDF carrying a message.
    /// </summary>
    public static class SilverlightService
    {
        /// <summary>
        /// A page of a document as a PNG (or the PDF as it is): the annotated page when one is given, else the page
        /// from the case docket service. When a search word id is given, the regions that Nitrous found for it are
        /// highlighted on the image.
        /// </summary>
        public static CaseDocketDocumentResult<byte[]> GetCaseDocketDocument(int documentId, int page, string searchWordId,
            string searchPhrase, bool redacted, CaseDocketDocumentResult<byte[]> annotation, int caseDocketId)
        {
            CaseDocketDocumentResult<byte[]> result = annotation ??
                Application.DataAccess.GetCaseDocketService().GetPage(documentId, false, redacted);

            if (result == null || result.Document == null)
            {
                throw new InvalidOperationException(string.Format("Document {0} has no page.", documentId));
            }
            result.Page = page;

            if ((result.Extension ?? "").ToUpper().Contains("PDF"))
            {
                return result;
            }

            List<NitrousRegion> regions = new List<NitrousRegion>();
            if (!string.IsNullOrWhiteSpace(searchWordId))
            {
                string json = Application.DataAccess.GetNitrousService().GetRegions(documentId, searchWordId);
                regions = ParseRegions(json);
            }

            result.Document = HighlightRegions(result.Document, regions);
            result.Extension = "PNG";
            return result;
        }

        /// <summary>The regions of a Nitrous answer (a JSON list); none for an empty answer.</summary>
        public static List<NitrousRegion> ParseRegions(string json)
        {
            if (string.IsNullOrWhiteSpace(json))
            {
                return new List<NitrousRegion>();
            }
            // NitrousRegion is a [DataContract] without [DataMember]s, so Json.NET would fill none of its
            // properties: they are read by name.
            return Newtonsoft.Json.Linq.JArray.Parse(json).Select(t => new NitrousRegion
            {
                ZoneLeft = (int?)t["ZoneLeft"] ?? 0, ZoneTop = (int?)t["ZoneTop"] ?? 0,
                ZoneRight = (int?)t["ZoneRight"] ?? 0, ZoneBottom = (int?)t["ZoneBottom"] ?? 0,
                ZoneWidth = (int?)t["ZoneWidth"] ?? 0, ZoneHeight = (int?)t["ZoneHeight"] ?? 0
            }).ToList();
        }

        /// <summary>The image as a PNG, with a translucent yellow box over each region.</summary>
        public static byte[] HighlightRegions(byte[] image, IEnumerable<NitrousRegion> regions)
        {
            using (var input = new MemoryStream(image))
            using (var source = Image.FromStream(input))
            using (var bitmap = new Bitmap(source.Width, source.Height, PixelFormat.Format32bppArgb))
            {
                using (var graphics = Graphics.FromImage(bitmap))
                using (var brush = new SolidBrush(Color.FromArgb(96, Color.Yellow)))
                {
                    graphics.DrawImage(source, 0, 0, source.Width, source.Height);
                    foreach (var region in regions ?? Enumerable.Empty<NitrousRegion>())
                    {
                        int width = region.ZoneWidth > 0 ? region.ZoneWidth : region.ZoneRight - region.ZoneLeft;
                        int height = region.ZoneHeight > 0 ? region.ZoneHeight : region.ZoneBottom - region.ZoneTop;
                        if (width > 0 && height > 0)
                        {
                            graphics.FillRectangle(brush, region.ZoneLeft, region.ZoneTop, width, height);
                        }
                    }
                }
                using (var output = new MemoryStream())
                {
                    bitmap.Save(output, ImageFormat.Png);
                    return output.ToArray();
                }
            }
        }

        /// <summary>True when the query exists (an unknown id comes back as an empty query); it is handed back.</summary>
        public static bool IsValidQuery(Benchmark.Business.Query queryService, int queryId, out Benchmark.Core.Query query)
        {
            query = queryId > 0 ? queryService.GetQuery(queryId) : null;
            return query != null && query.QueryId > 0;
        }

        /// <summary>True when the case exists; it is handed back.</summary>
        public static bool IsValidCase(Benchmark.Business.CourtCase caseService, int caseId, out Benchmark.Core.CourtCase courtCase)
        {
            courtCase = caseId > 0 ? caseService.CaseExists(caseId) : null;
            return courtCase != null;
        }

        /// <summary>
        /// True when the report parameters (a JSON list of HtmlReportField, or nothing) can be read and each names a
        /// report field; their field values are handed back.
        /// </summary>
        public static bool IsValidHtmlReportFields(string param, out Proxies.QueryFieldValue[] values)
        {
            values = new Proxies.QueryFieldValue[0];
            if (string.IsNullOrWhiteSpace(param))
            {
                return true;
            }
            try
            {
                var fields = JsonConvert.DeserializeObject<List<HtmlReportField>>(param);
                if (fields == null || fields.Any(x => x == null || x.ReportField == null))
                {
                    return false;
                }
                values = fields.Select(x => x.ReportField).ToArray();
                return true;
            }
            catch (JsonException)
            {
                return false;
            }
        }

        /// <summary>A one-page PDF that shows the message.</summary>
        public static Doc GeneratePDF(string message)
        {
            var doc = new Doc();
            doc.AddPage();
            doc.FontSize = 12;
            doc.AddTextStyled(message ?? "");
            return doc;
        }
    }
}
