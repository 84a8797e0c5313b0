/*
 * A document attached to an import is held as raw bytes in Photo with its file extension in
 * Extension, alongside a description, docket code, date and a flag for hiding it from court
 * documents. The setters take bytes, a stream, an Image, a file or a Base64 string, and all end up
 * filling the same byte array. IsValidDocExtension checks the stored extension against a fixed
 * list. ReferenceNumber has no default and starts as null.
 */
using System;
using System.Drawing;
using System.IO;

namespace SydeRen
{
    public class DocumentDTO
    {
        public DocumentDTO()
        {
            this.DocumentImportID = 0;
            this.Description = string.Empty;
            this.DocketCode = string.Empty;
            this.DocumentDate = DateTime.MinValue;
            this.Extension = string.Empty;
            this.HideFromCourtDocuments = false;
            this.Photo = null;
        }
        public int DocumentImportID { get; set; }
        public string Description { get; set; }
        public string DocketCode { get; set; }
        public DateTime DocumentDate { get; set; }
        public string Extension { get; set; }
        public bool HideFromCourtDocuments { get; set; }
        public byte[] Photo { get; set; }
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Sets the photo.
        /// </summary>
        /// <param name="pic">The bytes to set.</param>
        /// <param name="Ext">The ext.</param>
        public void SetPhoto(byte[] pic, string Ext) {
            // Stores the array reference as given; later changes to pic show through Photo.
            this.Photo = pic;
            this.Extension = Ext;
        }

        /// <summary>
        /// Returns the photo as Stream
        /// </summary>
        public MemoryStream GetPhotoStream() {
            // A null or zero-length Photo both give null; otherwise the stream wraps Photo's bytes
            // at position 0.
            if (Photo == null || Photo.Length == 0) return null;
            return new MemoryStream(Photo);
        }

        /// <summary>
        /// Sets the photo via stream.
        /// </summary>
        /// <param name="value">The value.</param>
        /// <param name="Ext">The ext.</param>
        public void SetPhotoStream(MemoryStream value, string Ext) {
            // Null clears Photo but leaves Extension unchanged, unlike the non-null path.
            if (value == null) {
                Photo = null;
                return;
            }
            Photo = value.ToArray();
            Extension = Ext;
        }
        /// <summary>
        /// Gets the photo as an image.
        /// </summary>
        public Image GetPhotoImage() {
            // The stream is left open because GDI+ needs it for the lifetime of the returned
            // Image.
            if (Photo == null || Photo.Length == 0) return null;
            return Image.FromStream(GetPhotoStream());
        }

        /// <summary>
        /// Sets the photo as an image.
        /// </summary>
        public void setPhotoImage(Image value, string Ext) {
            if (value == null) {
                Photo = null;
                return;
            }
            byte[] buffer = new byte[0];
            using (MemoryStream ms = new MemoryStream()) {
                // The bytes are always PNG, whatever Ext says. ToArray still works after Close,
                // because MemoryStream keeps its buffer once closed.
                value.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                ms.Close();
                buffer = ms.ToArray();
            }
            Photo = buffer;
            Extension = Ext;
        }
        /// <summary>
        /// The stream is rewound to the start before reading, so its earlier position does not
        /// matter. The loop repeats because Read may return fewer bytes than asked. An early end of
        /// stream leaves the remaining bytes zero.
        /// </summary>
        public void LoadImage(FileStream fs, string Ext) {
            byte[] img = new byte[fs.Length];
            int len = (int)fs.Length;
            int offset = 0;
            fs.Seek(0, SeekOrigin.Begin);
            while (len > 0) {
                int rc = fs.Read(img, offset, len);
                if (rc == 0) { break; }
                offset = offset + rc;
                len = len - rc;
            }
            len = img.Length;
            this.Photo = img;
            this.Extension = Ext;
        }

        public void LoadImage(string file) {
            // The leading dot is stripped, so "scan.PDF" gives "PDF", which IsValidDocExtension
            // still accepts after lower-casing.
            string ext = (Path.GetExtension(file) ?? "").Trim().TrimStart('.');
            this.Extension = ext;
            this.Photo = File.ReadAllBytes(file);
        }

        /// <summary>
        /// Sets the photo from a Base64 encoded string.
        /// </summary>
        public void SetPhotoByBase64String(string data, string ext) {
            Photo = Convert.FromBase64String(data);
            Extension = ext;
        }

        public bool IsValidDocExtension() {
            // Trimming and lower-casing make " TIF " pass, but a leading dot is not removed, so
            // ".pdf" fails.
            string ext = (this.Extension ?? "").Trim().ToLower();
            if (ext == "tif" || ext == "tiff" || ext == "pdf" || ext == "doc" || ext == "docx" || ext == "docf")
                return true;
            return false;
        }
    }
}
