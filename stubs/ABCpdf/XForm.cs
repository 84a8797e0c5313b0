// Stand-in for WebSupergoo.ABCpdf11.XForm (ABCpdf is not served): the document's form fields.
using PdfSharp.Pdf;

namespace WebSupergoo.ABCpdf11
{
    public class XForm
    {
        private readonly Doc _doc;

        internal XForm(Doc doc)
        {
            _doc = doc;
        }

        /// <summary>
        /// Fixes the field values in place: every field becomes read-only and the form no longer asks viewers to
        /// rebuild appearances, so what shows now is what prints.
        /// </summary>
        public void Stamp()
        {
            PdfDocument pdf = _doc.Pdf;
            if (pdf.AcroForm == null)
                return;
            for (int i = 0; i < pdf.AcroForm.Fields.Count; i++)
                pdf.AcroForm.Fields[i].ReadOnly = true;
            pdf.AcroForm.Elements.Remove("/NeedAppearances");
        }
    }
}
