/*
 * Holds one image's bytes together with an image type, a description and a file extension. The
 * bytes can come from a raw array, a stream, a System.Drawing Image (re-encoded as PNG), an open
 * file stream, a file path or a base64 string. They can be read back as a new stream or a decoded
 * Image. Each successful load replaces both Photo and Extension, while a null stream or Image
 * clears Photo but keeps the old Extension.
 */
using System;
using System.Linq;
using System.IO;
using System.Drawing;

namespace SydeRen
{
    /// <summary>
    /// Party Image detail DTO
    /// </summary>
    public class PartyImageDTO
    {
        public PartyImageDTO()
        {
            this.PartyImageImportID = 0;
            this.ImageType = string.Empty;
            this.Description = string.Empty;
            this.Extension = string.Empty;
            this.Photo = null;
        }

        public int PartyImageImportID { get; set; }
        public string ImageType { get; set; }
        public string Description { get; set; }
        public string Extension { get; set; }

        public Byte[] Photo { get; set; }

        //method to set the photo's byte array pic
        public void SetPhoto(Byte[] pic, string Ext)
        {
            this.Photo = pic;
            this.Extension = Ext;
        }

        //return a memory stream for my byte[] pic array
        public MemoryStream GetPhotoStream()
        {
            // Empty and null arrays both give null; otherwise each call returns a new stream that
            // the caller owns.
            return (this.Photo == null || this.Photo.Length == 0) ? null : new MemoryStream(this.Photo);
        }

        //set my photo with a memory stream
        public void SetPhotoStream(MemoryStream value, string Ext)
        {
            // Clearing keeps the previous Extension, so Extension may describe an image that is no
            // longer stored.
            if (value == null)
            {
                this.Photo = null;
                return;
            }
            this.Photo = value.ToArray();
            this.Extension = Ext;
        }


        //return an image from my memory stream pic
        public System.Drawing.Image GetPhotoImage()
        {
            // The stream from GetPhotoStream is not disposed, because System.Drawing needs it open
            // for as long as the returned Image is used.
            return (this.Photo == null || this.Photo.Length == 0) ? null : 
                Image.FromStream(this.GetPhotoStream());
        }


        public void setPhotoImage(System.Drawing.Image value, string Ext)
        {
            if (value == null)
            {
                this.Photo = null;
                return;
            }
            Byte[] byteImage = new Byte[0];
            using (MemoryStream ms = new MemoryStream())
            {
                // The bytes are always PNG while Extension takes the caller's Ext, so the two can
                // disagree.
                value.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                ms.Close();

                byteImage = ms.ToArray();
            }
            this.Photo = byteImage;
            this.Extension = Ext;
        }

        public void LoadImage(FileStream fs, string Ext)
        {
            // Reads the whole file from its start whatever its current position. The loop is
            // needed because Read may return fewer bytes than asked; if it returns 0 early, the
            // rest of the array stays zero.
            Byte[] bytes = new Byte[fs.Length];
            int remainingLength = (int)fs.Length;
            int read = 0;
            fs.Seek(0, SeekOrigin.Begin);
            while (remainingLength > 0)
            {
                int bytesRead = fs.Read(bytes, read, remainingLength);
                if (bytesRead == 0)
                    break;
                read += bytesRead;
                remainingLength -= bytesRead;
            }
            // bytes now contains the content of the FileStream
            remainingLength = bytes.Length;
            this.Photo = bytes;
            this.Extension = Ext;
        }

        public void LoadImage(string file)
        {
            string ext = Path.GetExtension(file);
            if (ext == null)
                ext = "";
            // For "photo.JPG" the stored extension is "JPG": the leading dot is removed and the
            // case is kept.
            ext = ext.Trim().TrimStart('.');
            this.Extension = ext;            
            this.Photo = File.ReadAllBytes(file);
        }

        /// <summary>
        /// Use to convert a report's base64 image string to a byte[]
        /// </summary>
        /// <param name="data"></param>
        /// <param name="ext"></param>
        public void SetPhotoByBase64String(string data, string ext)
        {
            //base64 => byte[]
            this.Photo = System.Convert.FromBase64String(data);
            // FromBase64String throws on invalid input before anything is assigned, so a failed
            // call leaves Photo and Extension unchanged.
            this.Extension = ext;
        }

    }
}
