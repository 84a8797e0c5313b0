/*
 * Turns document templates into filled Word output or PDFs, and can place the party's signature
 * image into a PDF or add save-header annotations to template versions. GetPDFFromTemplate is the
 * main entry point. It sends Word templates to the injected word processor and PDF templates to
 * one of two ABCpdf signing paths. Both signing paths get a signature bitmap from the word helper
 * service, install the ABCpdf license, load the PDF into a Doc and return PDFHelper's bytes. They
 * return the input unchanged when no bitmap comes back. Other members convert Word files to PDF or
 * to base64 PNG thumbnails through temporary files, which are deleted in finally blocks, and read
 * enum attributes by reflection.
 */
using FENRIZA.Shared.ImageManipulation;
// using FENRIZA.Shared.ImageManipulation.Extensions; (declared nowhere in the suite)
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using WebSupergoo.ABCpdf11;
using WebSupergoo.ABCpdf11.Operations;
using Benchmark.Core;
using Benchmark.Core.Entities;
using Benchmark.Business.Word;

namespace Benchmark.Business
{
    public class DocumentTemplateHelper : BaseBusiness
    {
        AsposeWordsProcessor _wordProcessor;
        InCourt _inCourtService;
        DocumentTemplateInfo _documentTemplateService;
        DocumentTemplateWordHelper _documentTemplateWordHelperService;
        Annotation _annotationService;

        public DocumentTemplateHelper(ConnectionInfo connection,
            AsposeWordsProcessor wordProcessor,
            InCourt inCourtService,
            DocumentTemplateInfo documentTemplateService,
            IUser user,
            IEnumerable<ILog> log,
            DocumentTemplateWordHelper documentTemplateWordHelperService,
            ISetting settings,
            ICache cache,
            Annotation annotationService)
            : base(connection, user, log, settings, cache)
        {
            this._wordProcessor = wordProcessor;
            this._inCourtService = inCourtService;
            this._documentTemplateService = documentTemplateService;
            this._documentTemplateWordHelperService = documentTemplateWordHelperService;
            this._annotationService = annotationService;
        }

        /// <summary>
        /// For a PDF, an explicit size and location takes precedence over sign. With neither, the
        /// bytes pass through untouched. A docType other than Document or PDF leaves output null
        /// before the annotation step.
        /// </summary>
        public byte[] GetPDFFromTemplate(DocumentTemplate template, int partyId, byte[] fileContent, string fieldVals, bool highlight = true, bool sign = false, SignatureBlockSizeAndLocation sizeLoc = null, DocumentType docType = DocumentType.Document, string casenumber = null, bool annotation = false)
        {
            byte[] output = null;

            if (docType == DocumentType.Document)
            {
                output = this._wordProcessor.GetWordFilledPath(template, partyId, fileContent, fieldVals, highlight, sign, sizeLoc, false, casenumber);
            }
            else if (docType == DocumentType.PDF)
            {
                if (sizeLoc != null)
                {
                    output = this.GetPDFWithSignature(partyId, fileContent, sizeLoc, casenumber);
                }
                else if (sign)
                {
                    output = this.SignPDFWithToken(fileContent, partyId, casenumber);
                }
                else
                {
                    output = fileContent;
                }
            }

            // Save headers are stamped only when the template is a version and annotation is
            // false; otherwise the output is returned as it stands.
            if (annotation || !template.IsVersion)
            {
                return output;
            }

            return this._annotationService.AddAnnotationsToPdf(output, DocumentAnnotationType.SAVE_HEADERS, template.QuerySaveHeaderID);
        }

        /// <summary>
        /// Unlike GetPDFFromTemplate, this uses the logged-in user's PartyId, passes no size or
        /// location or case number, and passes true for the two trailing flags.
        /// </summary>
        public byte[] GetWordFromTemplate(DocumentTemplate template, byte[] fileContent, string fieldVals, bool highlight = true, bool sign = false)
        {
            return this._wordProcessor.GetWordFilledPath(template, this.User.PartyId, fileContent, fieldVals, highlight, sign, null, true, null, true);
        }

        public string GetFieldListFromWord(byte[] file, DocumentTemplate template)
        {
            return this._wordProcessor.GetFieldListFromWord(file, template);
        }

        private byte[] SignPDFWithToken(byte[] filecontent, int partyId, string casenumber)
        {
            // A null size and location asks for the signature at its own size; that size is scaled
            // below.
            var sigBitmap = this._documentTemplateWordHelperService.GetCurrentUserSignaturePNGBitmap(partyId, null, casenumber, false);
            if (sigBitmap == null)
            {
                return filecontent;
            }

            // The license is installed on every call, before any Doc is created.
            XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);

            using (Doc doc = new Doc())
            {
                doc.Read(filecontent);

                // Pages are numbered from 1. The scan stops at the first page whose text contains
                // the token. Only the first match on that page receives the image.
                for (var PageNumber = 1; PageNumber <= doc.PageCount; PageNumber++)
                {
                    TextOperation op = new TextOperation(doc);
                    op.PageContents.AddPages(PageNumber);

                    var index = op.GetText().IndexOf("{Signature}", StringComparison.CurrentCultureIgnoreCase);
                    if (index >= 0)
                    {
                        var result = op.Select(index, "{Signature}".Length).FirstOrDefault();
                        if (result != null)
                        {
                            doc.PageNumber = PageNumber;
                            // The image is drawn at 1/1.7 of its pixel size, and its lower edge is
                            // set half that height below the token's top. Example: a 340x170
                            // bitmap becomes 200x100, with its bottom 50 units below the token
                            // top, so the image is centred on that line.
                            doc.Rect.Width = (sigBitmap.Width) / 1.7;
                            doc.Rect.Height = (sigBitmap.Height) / 1.7;
                            doc.Rect.Position(result.Rect.Left, (result.Rect.Top - (sigBitmap.Height / 1.7 / 2)));
                            doc.AddImageBitmap(sigBitmap, true);

                            return PDFHelper.GetPDFBytes(doc);
                        }
                    }
                }
            }
            
            // Reached when no page holds the token or the selection returns nothing; the original
            // bytes are returned.
            return filecontent;
        }

        private byte[] GetPDFWithSignature(int partyId, byte[] fileContent, SignatureBlockSizeAndLocation sizeLoc, string casenumber = null)
        {
            // Passing sizeLoc lets the helper size the bitmap for the block. The using disposes
            // the bitmap on every return path, including the early one.
            using (var sigBitmap = this._documentTemplateWordHelperService.GetCurrentUserSignaturePNGBitmap(partyId, sizeLoc, casenumber, false))
            {
                if (sigBitmap == null)
                {
                    return fileContent;
                }

                var locx = sizeLoc.X;
                var locy = sizeLoc.Y;
                var w = sigBitmap.Width;
                var h = sigBitmap.Height;

                XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);

                using (Doc doc = new Doc())
                {
                    // The document is read from PDFHelper.GetRotatedDoc's result rather than the
                    // raw bytes, so sizeLoc's page and coordinates refer to that document.
                    doc.Read(PDFHelper.GetRotatedDoc(fileContent, true));
                    doc.PageNumber = sizeLoc.PageNumber;
                    doc.Rect.Width = w;
                    doc.Rect.Height = h;
                    // sizeLoc.Y is measured from the page top, but the rectangle is positioned by
                    // its bottom edge. Example: a MediaBox height of 792, Y of 100 and h of 50
                    // give 792 - 100 - 50 + 3 = 645. The + 3 lifts the image three units.
                    doc.Rect.Position(locx, (doc.MediaBox.Height - locy - h) + 3);
                    doc.AddImageBitmap(sigBitmap, true);

                    return PDFHelper.GetPDFBytes(doc);
                }
            }
        }

        public byte[] GetSignatureForPartyPNG(int partyId, SignatureBlockSizeAndLocation sizeLoc = null)
        {
            var returnval = this._inCourtService.GetSignatureForPartyId(partyId, false);
            if (returnval != null)
            {
                // The height and width are cast to int, which truncates them: 40.9 becomes 40.
                // Without a size and location the call passes 0, 0 and an empty case number. A
                // null signature from the InCourt service is returned as null.
                returnval = this.JpegToTransparentPng(returnval, sizeLoc == null ? 0 : (int)sizeLoc.Height, sizeLoc == null ? 0 : (int)sizeLoc.Width, sizeLoc == null ? "" : sizeLoc.CaseNumber);
            }

            return returnval;
        }
        
        public byte[] JpegToTransparentPng(byte[] jpeg, int height = 0, int width = 0, string caseNumber = null)
        {
            // The intermediate bitmap is disposed once ImageHelper has produced the PNG bytes.
            using (var bmp = this._documentTemplateWordHelperService.JpegToTransparentPngBitmap(jpeg, height, width, caseNumber))
            {
                return ImageHelper.ConvertImageWhiteToTransparent(bmp);
            }            
        }
        
        public byte[] GetPDFFromWord(string path)
        {
            // GetTempFileName creates an empty file, which the converter writes to.
            string outpath = Path.GetTempFileName();
            try
            {
                // Both the temporary output and the caller's input file at path are deleted
                // afterwards, even when conversion throws, so the caller's file is consumed.
                return this._wordProcessor.WordToPdf(path, outpath);
            }
            finally
            {
                if (File.Exists(outpath))
                {
                    File.Delete(outpath);
                }

                if (File.Exists(path))
                {
                    File.Delete(path);
                }
            }
        }

        /// <summary>
        /// Determines whether the specified data field is a signature field.
        /// </summary>
        /// <param name="dataField">The enum.</param>
        public bool IsSignField(DocumentTemplateDataField dataField)
        {
            Type type = dataField.GetType();
            // The lookup goes by the member name from ToString. dataField must therefore be a
            // named member of the enum: a value with no named member has no field to find.
            MemberInfo memInfo = type.GetField(dataField.ToString());
            SignatureFieldAttribute[] attributes = (SignatureFieldAttribute[])memInfo.GetCustomAttributes(typeof(SignatureFieldAttribute), false);

            return attributes.Length != 0;
        }

        /// <summary>
        /// Gets the display from field.
        /// </summary>
        /// <param name="dataField">The enum.</param>
        public string GetDisplayFromField(DocumentTemplateDataField dataField)
        {
            Type type = dataField.GetType();
            MemberInfo memInfo = type.GetField(dataField.ToString());
            // Only the first EnumDisplayAttribute is used; without one, the member name is
            // returned.
            EnumDisplayAttribute attribute = ((EnumDisplayAttribute[])memInfo.GetCustomAttributes(typeof(EnumDisplayAttribute), false)).FirstOrDefault();
            if (attribute != null)
            {
                return attribute.Name;
            }

            return dataField.ToString();
        }

        /// <summary>
        /// Gets the thumbnail from file.
        /// </summary>
        /// <param name="file">The file.</param>
        public string GetThumbnailFromFile(byte[] file)
        {
            var inputpath = Path.GetTempFileName();
            var outputpathPDF = Path.GetTempFileName();
            // The image path is the PDF temp name with .png appended. Unlike the other two paths,
            // it is not created in advance.
            var outputpathIMAGE = outputpathPDF + ".png";

            string render = string.Empty;

            try
            {
                File.WriteAllBytes(inputpath, file);

                // The file parameter is reused to hold the converted PDF bytes.
                file = this._wordProcessor.WordToPdf(inputpath, outputpathPDF);
                XSettings.InstallRedistributionLicense(Benchmark.Core.Constant.AbcPDF.License);

                using (Doc doc = new Doc())
                {
                    doc.Read(file);
                    doc.PageNumber = 0;
                    // The rectangle is set to the crop box so the render covers the visible page
                    // area.
                    doc.Rect.String = doc.CropBox.String;
                    using (var ms = new MemoryStream())
                    {
                        // ABCpdf picks the image format from the .png extension.
                        doc.Rendering.Save(outputpathIMAGE);

                        render = Convert.ToBase64String(File.ReadAllBytes(outputpathIMAGE));
                    }
                }
            }
            finally
            {
                // All three temporary files are removed whether or not rendering succeeds.
                // Exceptions still propagate, so the empty initial render is never returned after
                // a failure.
                if (File.Exists(outputpathPDF))
                {
                    File.Delete(outputpathPDF);
                }

                if (File.Exists(inputpath))
                {
                    File.Delete(inputpath);
                }

                if (File.Exists(outputpathIMAGE))
                {
                    File.Delete(outputpathIMAGE);
                }
            }

            return render;
        }

        public byte[] ReadFully(Stream input)
        {
            // Reads 16 KB at a time from the stream's current position until Read returns 0. The
            // input stream is not closed.
            byte[] buffer = new byte[16 * 1024];
            using (MemoryStream ms = new MemoryStream())
            {
                int read;
                while ((read = input.Read(buffer, 0, buffer.Length)) > 0)
                {
                    ms.Write(buffer, 0, read);
                }
                return ms.ToArray();
            }
        }

        /// <summary>
        /// Gets the template.
        /// </summary>
        /// <param name="isVersion">if set to <c>true</c> [is version].</param>
        /// <param name="templateId">The template identifier.</param>
        /// <param name="getContent">if set to <c>true</c> [get content].</param>
        public DocumentTemplate GetTemplate(bool isVersion, int templateId, bool getContent)
        {
            // templateId is read as a version id or a template id depending on isVersion.
            if (isVersion)
            {
                return this._documentTemplateService.GetDocumentTemplateVersion(templateId, getContent);
            }
            else
            {
                return this._documentTemplateService.GetDocumentTemplate(templateId, getContent);
            }
        }

        /// <summary>
        /// Converts json string to a DocumentTemplateInformation object
        /// </summary>
        /// <param name="fieldValues">json string</param>
        /// <returns>DocumentTemplateInformation</returns>
        public DocumentTemplateInformation GetFieldValues(string fieldValues)
        {
            // Parsing, and any failure on malformed JSON, is left to BaseItem.FromJson.
            return BaseItem<DocumentTemplateInformation>.FromJson(fieldValues);
        }

        public IEnumerable<T> GetAllItems<T>()
        {
            // T must be an enum type. Because this is an iterator, Enum.GetValues runs and throws
            // only when enumeration starts, not when the method is called.
            foreach (T item in Enum.GetValues(typeof(T)))
                yield return item;
        }
    }
}
