/*
 * Holds one attachment's bytes with its type and name, and derives the labels a submission needs:
 * a MIME type, a three-letter type and a fixed Base-64 encoding label. For TIFF data the
 * constructors decode the bytes once to count pages, storing the count and whether it exceeds one;
 * other types keep a count of 1. ToFile writes the bytes to disk, and GetFramesAsPages returns the
 * list of byte arrays produced by Tiff.ToSinglePages.
 */
namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    using System;
    using System.Collections.Generic;
    using FENRIZA.Utilities;
    using System.IO;

    public enum eFileType
    {
        PDF,
        Word,
        Bitmap,
        Tiff,
        Html
    }

    public class File
    {
        /// <summary>
        /// A constant label only; FileBytes returns the raw bytes, not Base-64 text.
        /// </summary>
        private const string _encodingType = "Base-64";
        private string _name = string.Empty;
        private byte[] _fileBytes;
        private string _description;
        private eFileType _filetype = eFileType.Tiff;
        private bool _multiPage;
        private int _pageCount = 1;

        private File()
        { }

        /// <summary>
        /// TIFF bytes must decode as an image, since isMultiPage loads them through System.Drawing
        /// during construction; other types are stored unexamined.
        /// </summary>
        public File(byte[] file, eFileType fileType)
        {
            this._fileBytes = file;
            this._filetype = fileType;
            if (fileType == eFileType.Tiff)
            {
                this._multiPage = isMultiPage(file, ref this._pageCount);
            }
        }

        public File(byte[] file, eFileType fileType, string refName)
        {
            this._fileBytes = file;
            this._filetype = fileType;
            this._name = refName;
            if (fileType == eFileType.Tiff)
            {
                this._multiPage = isMultiPage(file, ref this._pageCount);
            }
        }
        public string EncodingType
        {
            get
            {
                return _encodingType;
            }
        }
        /// <summary>
        /// Html has no case here, so it yields the empty string.
        /// </summary>
        public string MimeType
        {
            get
            {
                string retVal = string.Empty;
                switch (this._filetype)
                {
                    case eFileType.Bitmap:
                        retVal = "image/bmp";
                        break;
                    case eFileType.PDF:
                        retVal = "application/pdf";
                        break;
                    case eFileType.Tiff:
                        retVal = "image/tiff";
                        break;
                    case eFileType.Word:
                        retVal = "application/msword";
                        break;
                }                
                return retVal;
            }
        }
        public string Name
        {
            get
            {
                return this._name;
            }
        }
        public byte[] FileBytes()
        {
            return this._fileBytes;
        }
        public string Description
        {
            get
            {
                return this._description;
            }
        }
        public bool MultiPage
        {
            get
            {
                return this._multiPage;
            }
        }
        public int PageCount
        {
            get
            {
                return this._pageCount;
            }
        }
        /// <summary>
        /// Starts at "TIF", so Html, which has no case, reports "TIF".
        /// </summary>
        public string FileType
        {
            get
            {
                string retVal = "TIF";
                switch (this._filetype)
                {
                    case eFileType.Bitmap:
                        retVal = "BMP";
                        break;
                    case eFileType.PDF:
                        retVal = "PDF";
                        break;
                    case eFileType.Tiff:
                        retVal = "TIF";
                        break;
                    case eFileType.Word:
                        retVal = "DOC";
                        break;
                }
                return retVal;
            }
        }

        /// <summary>
        /// The directory is the text before the last backslash, so filePath must contain one:
        /// out\1.tif gives out, which is created if missing. FileMode.Create overwrites an existing
        /// file.
        /// </summary>
        public void ToFile(string filePath)
        {
            var directory = filePath.Substring(0, filePath.LastIndexOf(@"\"));
            if (!System.IO.Directory.Exists(directory))
            {
                System.IO.Directory.CreateDirectory(directory);
            }
            
            using (FileStream fs = new FileStream(filePath, FileMode.Create))
            {
                fs.Write(this._fileBytes, 0, this._fileBytes.Length);
            }
        }

        /// <summary>
        /// Counts frames along the page dimension: a three-page TIFF sets pages to 3 and returns
        /// true, and a one-page TIFF sets 1 and returns false. pages is written only if it is not
        /// negative, which holds here since _pageCount starts at 1.
        /// </summary>
        private static bool isMultiPage(byte[] file, ref int pages)
        {
            int retVal = 0;
            byte[] bytes = null;
            using (MemoryStream memStream = new MemoryStream(file))
            {
                bytes = new byte[memStream.Length];
                memStream.Read(bytes, 0, Convert.ToInt32(memStream.Length));
                memStream.Position = 0;
                retVal = System.Drawing.Image.FromStream(memStream).GetFrameCount(System.Drawing.Imaging.FrameDimension.Page);                
            }

            if (pages > -1)
            {
                pages = retVal;
            }

            return retVal > 1;
        }

        /// <summary>
        /// With no bytes held it returns null instead of calling Tiff.ToSinglePages.
        /// </summary>
        public List<byte[]> GetFramesAsPages()
        {
            if (this.FileBytes() == null)
            {
                return null;
            }
            return FENRIZA.Utilities.Misc.Tiff.ToSinglePages(this.FileBytes());
        }
    }
}
