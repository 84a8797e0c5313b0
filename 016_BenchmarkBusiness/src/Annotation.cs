/*
 * Overlays stored annotation images onto document pages and loads or saves those annotations
 * through the injected IDocumentAnnotation repositories. The TIFF path draws one page's overlay
 * into a bitmap, and the PDF path stamps every annotation onto its page with ABCpdf. Both overlay
 * methods use the annotations the caller passes in, and fetch them only when none are given. Every
 * repository call goes through BaseBussinessHelper.Execute and passes the current user's PartyId
 * along with the id.
 */
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Linq.Expressions;

using Benchmark.Core;
using Benchmark.Core.Constant;
using Benchmark.Core.Entities;

using WebSupergoo.ABCpdf11;

namespace Benchmark.Business
{
    public class Annotation : BaseBusiness
    {
        IEnumerable<IDocumentAnnotation> _documentAnnotationRepository;

        public Annotation(ConnectionInfo connection, IUser user, IEnumerable<IDocumentAnnotation> repository, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _documentAnnotationRepository = repository;
        }

        /// <summary>
        /// Returns null, not the original image, when there are no annotations or none for this
        /// page, so callers must handle null. Only the first annotation whose Page matches is
        /// drawn.
        /// </summary>
        public byte[] AddAnnotationsToTif(byte[] image, int id, int page, DocumentAnnotations annos = null)
        {
            var annotations = new DocumentAnnotations();
            if (annos != null)
                annotations = annos;
            else
                annotations = GetDocumentAnnotationForPackage(id);

            if (null == annotations || annotations.Count == 0)
                return null;

            var annotationForPage = annotations.Find(x => x.Page == page);
            if (null == annotationForPage)
                return null;

            using (var ms = new MemoryStream(image))
            using (var imgs = System.Drawing.Image.FromStream(ms))
            using (var bitmap = new System.Drawing.Bitmap(imgs))
            {
                // The copied Bitmap does not keep the source DPI, so it is copied across to keep
                // the re-encoded TIFF at its original physical size.
                bitmap.SetResolution(imgs.HorizontalResolution, imgs.VerticalResolution);

                using (var graphic = System.Drawing.Graphics.FromImage(bitmap))
                using (var msa = new MemoryStream(annotationForPage.AnnotationImage))
                using (var pma = System.Drawing.Image.FromStream(msa))
                {
                    // The overlay is stretched over the whole page whatever its own pixel size.
                    // For example, an 850x1100 overlay on a 1700x2200 page is scaled by 2 in each
                    // direction.
                    graphic.DrawImage(pma, new System.Drawing.RectangleF(0, 0, bitmap.Width, bitmap.Height),
                                        new System.Drawing.RectangleF(0, 0, pma.Width, pma.Height), System.Drawing.GraphicsUnit.Pixel);

                    // convert back to bytes
                    using (var newMs = new MemoryStream())
                    {
                        var p = new System.Drawing.Imaging.EncoderParameters(1);
                        // The page is saved as TIFF with CCITT Group 4 compression. First throws
                        // if no encoder reports the image/tiff MIME type.
                        p.Param[0] = new System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Compression, (long)System.Drawing.Imaging.EncoderValue.CompressionCCITT4);
                        bitmap.Save(newMs, System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders().First(x => x.MimeType == "image/tiff"), p);

                        return newMs.ToArray();
                    }
                }
            }
        }

        /// <summary>
        /// The type chooses between template and package annotations only when annos is null. A
        /// supplied list is used as it is.
        /// </summary>
        public byte[] AddAnnotationsToPdf(byte[] image, DocumentAnnotationType type, int id, DocumentAnnotations annos = null)
        {
            var annotations = new DocumentAnnotations();
            if (annos != null)
                annotations = annos;
            else
            {
                if (type == DocumentAnnotationType.Template)
                    annotations = GetDocumentAnnotationForTemplate(id);
                else
                    annotations = GetDocumentAnnotationForPackage(id);
            }
            

            // With no annotations, the input bytes are returned unchanged rather than re-saved.
            if (annotations.Count > 0)
            {
                // The ABCpdf license is installed before any Doc is created.
                XSettings.InstallRedistributionLicense(AbcPDF.License);
                
                using (var doc = new Doc())
                {
                    doc.Read(image);
                    foreach (var annotation in annotations)
                    {
                        // Setting PageNumber picks the page that AddImageObject draws on. Several
                        // annotations for the same page are stacked in list order.
                        doc.PageNumber = annotation.Page;

                        using (var xImage = new XImage())
                        {
                            xImage.SetData(annotation.AnnotationImage);
                            doc.AddImageObject(xImage, true);
                        }
                    }

                    using (var ms = new MemoryStream())
                    {
                        doc.Save(ms);
                        return ms.ToArray();
                    }
                }
            }

            return image;
        }

        /// <summary>
        /// Fetches package annotations for the id together with the current user's PartyId.
        /// </summary>
        public DocumentAnnotations GetDocumentAnnotationForPackage(int id)
        {
            return BaseBussinessHelper.Execute<IDocumentAnnotation, DocumentAnnotations>(_documentAnnotationRepository,
                x => x.GetDocumentAnnotationForPackage(id, User.PartyId));
        }
        

        /// <summary>
        /// Same lookup as for packages, but for a template id.
        /// </summary>
        public DocumentAnnotations GetDocumentAnnotationForTemplate(int id)
        {
            return BaseBussinessHelper.Execute<IDocumentAnnotation, DocumentAnnotations>(_documentAnnotationRepository,
                x => x.GetDocumentAnnotationForTemplate(id, User.PartyId));
        }

        /// <summary>
        /// Sends the whole list and the user's PartyId to the repository. Nothing is returned to
        /// the caller.
        /// </summary>
        public void UpdateDocumentAnnotations(List<DocumentAnnotation> annotations)
        {
            BaseBussinessHelper.Execute<IDocumentAnnotation>(_documentAnnotationRepository,
                x => x.UpdateDocumentAnnotations(annotations, User.PartyId));
        }

    }    
}
