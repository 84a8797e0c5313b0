using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    /// <summary>
    /// Encapsulation of a collection of 'Document' entities.
    /// </summary>
    public class DocumentsCollection : System.Collections.CollectionBase, IList<Document>
    {

        #region IList<Document> Implementation

        /// <summary>
        /// Gets the number of elements contained in the collection.
        /// </summary>
        public new int Count
        {
            get 
            { 
                return this.InnerList.Count;
            }
        }
        /// <summary>
        /// Gets or sets the element at the specified index.
        /// </summary>
        public new Document this[int index]
        {
            get
            {
                return (Document)this.InnerList[index];
            }
            set
            {
                this.InnerList[index] = value;
            }
        }
        /// <summary>
        /// Adds an object to the end of the collection.
        /// </summary>
        public void Add(Document item)
        {
            this.InnerList.Add(item);
        }

        /// <summary>
        /// Adds an object to the end of the collection.
        /// </summary>
        public Document AddDocument(Document item)
        {
            // Returns the stored element by looking it up again; with duplicates this is the first
            // equal entry, not necessarily the one just added.
            this.Add(item);
            int i = this.IndexOf(item);
            return this[i];
        }
        /// <summary>
        /// Removes the first occurrence of a specific object from the collection.
        /// </summary>
        public new bool Remove(Document item)
        {
            // Always reports true, even when the item was not present.
            this.InnerList.Remove(item);
            return true;
        }
        /// <summary>
        /// Inserts an element into the collection at the specified index.
        /// </summary>
        public void Insert(int index, Document item)
        {
            this.InnerList.Insert(index, item);
        }


        /// <summary>
        /// Determines whether the collection contains a specific value.
        /// </summary>
        public bool Contains(Document item)
        {
            return this.InnerList.Contains(item);
        }

        /// <summary>
        /// Returns an enumerator that iterates through the collection.
        /// </summary>
        public IEnumerator<Document> GetEnumerator2()
        {
            return this.InnerList.Cast<Document>().GetEnumerator();
        }
        /// <summary>
        /// Explicit implementation so the generic enumerator does not clash with the non-generic
        /// GetEnumerator inherited from CollectionBase.
        /// </summary>
        IEnumerator<Document> IEnumerable<Document>.GetEnumerator()
        {
            return GetEnumerator2();
        }

        /// <summary>
        /// Searches for the specified object and returns the zero-based index of the first occurrence within the entire collection.
        /// </summary>
        public int IndexOf(Document item)
        {
            return this.InnerList.IndexOf(item);
        }
        /// <summary>
        /// Removes all elements from the collection.
        /// </summary>
        public void Clear()
        {
            this.InnerList.Clear();
        }

        /// <summary>
        /// Copies the elements of the collection to a specified one-dimensional array, starting at a specified index within the array.
        /// </summary>
        public void CopyTo(Document[] array, int arrayIndex)
        {
            this.InnerList.CopyTo(array, arrayIndex);
        }
        /// <summary>
        /// Gets a value indicating whether the collection is read-only.
        /// </summary>
        public bool IsReadOnly
        {
            get { return false; }
        }
        /// <summary>
        /// Removes the element at the specified index.
        /// </summary>
        public new void RemoveAt(int index)
        {
            this.InnerList.RemoveAt(index);
        }

        #endregion

        #region methods

        /// <summary>
        /// Builds one multi-page TIFF from every file of every document, in collection order and
        /// then file order within each document.
        /// </summary>
        public byte[] GetMultipage()
        {
            Document doc = null;
            File file = null;
            List<byte[]> mbytes = new List<byte[]>();

            for (int k = 0; k <= this.Count - 1; k++)
            {
                doc = this[k];
                for (int j = 0; j <= (doc.Files.Count - 1); j++)
                {
                    file = doc.Files[j];
                    // Multi-page files are split into single pages first, so the merge input is
                    // always a flat list of one page per entry.
                    if (!file.MultiPage)
                        mbytes.Add(file.FileBytes());//singlepage - same file, one by one
                    else
                    {
                        //multipage - get the pages and attach all the files as single page & convert a multipage
                        List<byte[]> frs = file.GetFramesAsPages();
                        for (int i = 0; i <= frs.Count - 1; i++)
                            mbytes.Add(frs[i]);//add the single one
                    }
                }
            }
            // With no documents or no files, an empty list is passed on.
            return FENRIZA.Utilities.Misc.Tiff.FromSinglePagesToMultiPage(mbytes);
        }

        /// <summary>
        /// Recompresses a scanned image to a CCITT4 TIFF in the temp folder and returns its path,
        /// or returns filename when no temp file results.
        /// </summary>
        public static string CheckCompression(string filename, ref bool isSource, DateTime currDate)
        {
            ImageCodecInfo ici = null;
            EncoderParameter ep = null;
            EncoderParameters eps = null;
            string rvfile = filename;
            string tfile = string.Empty;
            Bitmap bmp = null;
            try
            {
                //http://support.microsoft.com/default.aspx/kb/814675

                bmp = new Bitmap(filename);
                String tempPath = Path.GetTempPath();
                // File name starts with the short time of currDate and ends with a unique suffix,
                // so each call writes to its own path.
                tfile = tempPath + "\\" + currDate.ToShortTimeString().Replace(":", "_") + "_" + Guid.NewGuid().ToString("N") + ".tif";

                //ensure dir exists else exception
                if (!Directory.Exists(tempPath))
                    Directory.CreateDirectory(tempPath);

                ici = GetEncoderInfo("image/tiff");
                System.Drawing.Imaging.Encoder enc = System.Drawing.Imaging.Encoder.Compression;
                eps = new EncoderParameters(1);
                // CCITT Group 4 only encodes bilevel images, so Save is expected to throw for
                // colour or greyscale sources and the original file is kept.
                ep = new EncoderParameter(enc, Convert.ToInt64(EncoderValue.CompressionCCITT4));
                eps.Param[0] = ep;
                bmp.Save(tfile, ici, eps);
            }
            catch (Exception)
            {
                isSource = true;
                rvfile = filename;
            }
            finally
            {
                if (bmp != null)
                    bmp.Dispose();
                // The outcome depends only on whether tfile exists after the attempt, not on
                // whether Save succeeded; a file left by a failed save of this call is still
                // returned.
                if (System.IO.File.Exists(tfile))
                {
                    // isSource false means the caller gets the recompressed temp copy; true means
                    // it gets the original filename unchanged.
                    isSource = false;
                    rvfile = tfile;
                }
                else
                {
                    isSource = true;
                    rvfile = filename;
                }
            }

            return rvfile;
        }

        /// <summary>
        /// Returns the first installed encoder whose MIME type matches exactly, or null when none
        /// does.
        /// </summary>
        private static ImageCodecInfo GetEncoderInfo(String mimeType)
        {
            int j;
            ImageCodecInfo[] encoders = null;
            encoders = ImageCodecInfo.GetImageEncoders();
            for (j = 0; j < encoders.Length; ++j)
            {
                if (encoders[j].MimeType == mimeType)
                    return encoders[j];
            }
            return null;
        }
        #endregion
    }
}
