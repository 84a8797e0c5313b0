/*
 * Builds a PDF in which each TIFF frame becomes a page holding one CCITT Group 3 encoded
 * black-and-white image. Callers set Pages, call WriteBeginDocument, then WriteImagePage once per
 * frame, and finish with WriteEndDocument and Close; the TiffToPdf helpers run this order. All
 * output passes through the Write methods, which keep _streamPosition as the running byte offset
 * that is recorded for each object in the cross-reference table. Object numbers follow a formula:
 * catalog 1, page tree 2, and for page n the page object at 10 + 4(n-1), with its content and
 * image objects one and two after it.
 */
using System;
using System.IO;
using System.Text;
using System.Collections;
using System.Runtime.InteropServices; // For calling system exception dll
using System.Drawing;
using System.Drawing.Imaging;
namespace FENRIZA.AppServices.Utility
{
    public class TiffPdfWriter : IDisposable
    {
        /// <summary>
        /// One cross-reference row: the byte offset where an object starts, its generation, and
        /// whether it is in use ("n") or free ("f").
        /// </summary>
        class XrefEntry
        {
            public int ObjectNumber;
            public int Position;
            public int Generation;
            public bool IsInUse;
            
            public XrefEntry(int objectNumber, int position, int generation, bool isInUse)
            {
                this.ObjectNumber = objectNumber;
                this.Position     = position;
                this.Generation   = generation;
                this.IsInUse      = isInUse;
            }

            public XrefEntry(int objectNumber, int position, bool isInUse) : this(objectNumber, position, 0, isInUse)
            {
            }
            
            public void WriteTo(TiffPdfWriter writer)
            {
                // Pads the offset to ten digits and the generation to five, so position 15 with
                // generation 0 gives "0000000015 00000 n ".
                writer.WriteLine("{0:0000000000} {1:00000} {2} ", Position, Generation, IsInUse ? "n" : "f");
            }
        }
        /// <summary>
        /// Ordered list of cross-reference rows. Rows are written in list order, so their positions
        /// must match object numbers; WriteXrefTable keeps this true by inserting free rows into
        /// any gaps.
        /// </summary>
        class XrefTable : IEnumerable
        {
            XrefEntry _lastFreeEntry;
            ArrayList _xrefList = new ArrayList();
            
            public XrefTable()
            {
            }
            
            public XrefEntry this[int index]
            {
                get 
                {
                    return (XrefEntry)_xrefList[index];
                }
            }
            
            public int Count
            {
                get
                {
                    return _xrefList.Count;
                }
            }
            
            /// <summary>
            /// Object 0 must be the first row and is always free with generation 65535; calling
            /// this on a non-empty table throws.
            /// </summary>
            public void AddRoot(int position)
            {
                if ( _xrefList.Count > 0 ) throw new InvalidOperationException();
                _xrefList.Add( new XrefEntry(0, position, 65535, false));
            }
            
            public void Add(XrefEntry e)
            {
                _xrefList.Add(e);
                
                if ( ! e.IsInUse )
                {
                    // Remembers the most recently added free row.
                    this._lastFreeEntry = e;
                }
            }
            
            public void InsertAt(int index, XrefEntry e)
            {
                _xrefList.Insert( index, e );
            }
            
            public XrefEntry LastFreeEntry
            {
                get
                {
                    return this._lastFreeEntry;
                }
            }
            
            public void SetLastFreeEntry(XrefEntry entry)
            {
                // Replaces the remembered free row only when none is remembered yet or when the
                // new row has a higher object number.
                if ( this._lastFreeEntry == null || this._lastFreeEntry.ObjectNumber < entry.ObjectNumber )
                {
                    this._lastFreeEntry = entry;
                }
            }

            #region IEnumerable Members

            public IEnumerator GetEnumerator()
            {
                return _xrefList.GetEnumerator();
            }

            #endregion
        }

        static byte[] endStreamByteArray = new byte[]{ 13, 10 };
        static System.Text.ASCIIEncoding _ascii = (System.Text.ASCIIEncoding)System.Text.ASCIIEncoding.ASCII;
        static byte[] CrLf = new byte[]{13,10};
        static byte[] Cr = new byte[1]{13};
        static byte[] binaryDataHeader = new byte[]{37,  // %
                                                     226, // these four bytes should cause file open to think the file is binary.
                                                     227,
                                                     207,
                                                     211, 
                                                     13, // Let the 13/10 line ending convention be the new lines we use.
                                                     10};
        /// <summary>
        /// Count of bytes written so far. It is correct only if every write goes through the Write
        /// methods and the stream starts empty.
        /// </summary>
        int _streamPosition;
        Stream _baseStream;
        int  _pagesRootObjectNumber = -1;
        Size _pageSize;
        
        int _pages;
        
        int _currentPageNumber = 1;
        int _currentPageObjectNumber = -1;
        int _startXrefPosition;
        
        /// <summary>
        /// Lines end in a lone carriage return, so each WriteLine adds one byte to the offset
        /// beyond its text.
        /// </summary>
        bool _newlineIsCrOnly = true;
        /// <summary>
        /// The number the next WriteBeginObject will use. WriteEndObject advances it, and
        /// WriteBeginObject(int) can jump it forward.
        /// </summary>
        int _objectNumber = 1;
        
        XrefTable _xrefTable = new XrefTable();
        
        #region Public methods
        public TiffPdfWriter(Stream target)
        {
            _baseStream = target;
        }
        public TiffPdfWriter(string path)
        {
            // OpenOrCreate does not clear an existing file, so its length is cut to zero before
            // writing.
            Stream target = File.Open( path, FileMode.OpenOrCreate, FileAccess.Write );
            target.SetLength(0);
            _baseStream = target;
        }
        
        public int Pages
        {
            get
            {
                return _pages;
            }
            set
            {
                _pages = value;
            }
        }
        
        public Size PageSize
        {
            get
            {
                return _pageSize;
            }
            set
            {
                _pageSize = value;
            }
        }
        /// <summary>
        /// Converts pixels to points at 72 per inch. Fractional inches are kept before scaling,
        /// so 2550 px at 300 dpi gives 8.5 * 72 = 612.
        /// </summary>
        public void SetPageSize(Bitmap bitmap)
        {
            float newWidth = bitmap.Width / bitmap.HorizontalResolution;
            float newHeight = bitmap.Height / bitmap.VerticalResolution;
            newWidth = newWidth * 72;
            newHeight = newHeight * 72;
            PageSize = new Size((int)newWidth, (int)newHeight);
        }
        public void WriteBeginDocument()
        {
            // Offsets restart at zero, matching the start of the target stream.
            _streamPosition = 0;
            
            WriteLine("%PDF-1.3");
            
            Write(binaryDataHeader, 0, binaryDataHeader.Length);
            
            // The free row for object 0 is added before any object, so later rows line up with
            // object numbers 1, 2 and so on.
            _xrefTable.AddRoot(3);
            
            WriteCatalog();
            
            // WritePages throws unless Pages has been set beforehand.
            WritePages();
        }
        public void WriteBeginDocument(int pages)
        {
            Pages = pages;
            
            WriteBeginDocument();
        }
        
        public void WriteEndDocument()
        {
            // The info object is written last and takes the next object number, so the trailer has
            // to be passed that number.
            int infoObjectNumber = WriteInfoObject();
            
            WriteXrefTable();
            
            WriteTrailer(infoObjectNumber);
            
            WriteLine("startxref");
            
            // Offset of the xref keyword, captured in WriteXrefTable just before it writes that
            // line.
            WriteLine("{0}", _startXrefPosition );
            
            WriteLine("%%EOF");
        }
        private void WriteTrailer(int infoObjectNumber)
        {
            WriteLine("");
            WriteLine("trailer");
            WriteLine("<<");
            // At this point ObjectNumber is one past the info object.
            WriteLine("/Size {0}", ObjectNumber);
            WriteLine("/Info {0} 0 R", infoObjectNumber);
            WriteLine("/Root {0} 0 R", 1); // The first object, the catalog, is the root of the doc.
            WriteLine(">>");
        }
        private int WriteInfoObject()
        {
            // Written with fixed modification and creation date strings, not the current time.
            int objectNumber = WriteBeginObject();
            WriteLine("<<");
            WriteLine("/ModDate (D:20031007142233-04'00')");
            WriteLine("/CreationDate (D:20031007142220-04'00')");
            WriteLine(">>");
            
            WriteEndObject();
            return objectNumber;
        }
        
        private void WriteCatalog()
        {
            WriteBeginObject();
            WriteLine("<<");
            WriteLine("/Type /Catalog");
            // Refers to object 2, which WritePages creates immediately after the catalog.
            WriteLine("/Pages 2 0 R");
            WriteLine(">>");
            WriteEndObject();
        }
        
        private void WritePages()
        {
            // Only Pages is checked here; the page size is set later for each image.
            if ( _pages == 0 )
            {
                throw new PdfException("You cannot call WritePages until you set the PageSize and Pages properties");
            }
            _pagesRootObjectNumber = WriteBeginObject();
            WriteLine("<<");
            WriteLine("/Type /Pages");
            Write("/Kids [ ");
            for( int i = 0; i < _pages; i++)
            {
                // Kid references are computed ahead of time with WritePage's formula, so three
                // pages give 10, 14 and 18, and the page objects written afterwards still match.
                Write("{0} 0 R ", i*4+10);
            }
            WriteLine("] ");
            WriteLine("/Count {0}", _pages);
            WriteLine(">>");
            WriteEndObject();
        }
        
        /// <summary>
        /// This method writes a series of Pages, one for each page in the Tiff.
        /// It handles decoding the Tiff to a series of bitmaps and calling WriteImagePage for each of them.
        /// </summary>
        public void WriteImagePages(Bitmap bitmap)
        {
            int frames = 1;
            
            // A frame is selected only when there is more than one, so a single-image bitmap is
            // used as it is.
            if ( bitmap.GetFrameCount(FrameDimension.Page) > 1)
            {
                frames = bitmap.GetFrameCount(FrameDimension.Page);
            }
            
            for ( int i = 0; i < frames; i++ )
            {
                if ( frames > 1)
                {
                    bitmap.SelectActiveFrame(FrameDimension.Page, i);
                }
                WriteImagePage(bitmap);
            }
        }
        
        private byte[] EncodeBitmapToFax3(Bitmap bitmap)
        {
            byte[] encodedBitmap;
            
            try 
            {
                // A new encoder is created for each bitmap because one instance encodes one
                // bitmap; any failure is rewrapped as PdfException.
                CCITTGroup3Encoder encoder = new CCITTGroup3Encoder();
                encoder.EncodeBitmap(bitmap, out encodedBitmap);
            } 
            catch (Exception inner ) 
            {
                throw new PdfException("Unable to encode bitmap.", inner);
            }
            return encodedBitmap;
        }
        
        public void WriteImagePage(Bitmap bitmap)
        {
            byte[] encodedImageBytes = null;

            // If the bitmap is Format32bppArgb then convert it.
            // (Note: There may be a more accurate way to convert some images than others)
            if(bitmap.PixelFormat.Equals(PixelFormat.Format32bppArgb)) 
            {
               // 32-bit ARGB and 24-bit RGB images are reduced to 1 bit per pixel first; any other
               // format that is not 1bpp is rejected below.
               bitmap = Tiff.Convert32bppTo1bpp(bitmap);
            }

            // If the bitmap is Format24bppRgb then convert it.
            if(bitmap.PixelFormat.Equals(PixelFormat.Format24bppRgb)) 
            {
               bitmap = Tiff.Convert24BitTo1Bit(bitmap);
            }

            if( bitmap.PixelFormat.Equals(PixelFormat.Format1bppIndexed) ) // The only kind of image we support
            {
                encodedImageBytes = EncodeBitmapToFax3(bitmap);
            }
            else
            {
                throw new PdfException("Bitmaps currently can only be PixelFormat.Format1bppIndexed" );
            }
            // The page size comes from the converted bitmap's pixel size and resolution.
            SetPageSize(bitmap);
            
            // The order page, content, image matters. WritePage fixes _currentPageObjectNumber,
            // WritePageContent then takes the next sequential number, and the image is written at
            // the page number plus two.
            WritePage();

            WritePageContent();

            int objectNumber = _currentPageObjectNumber + 2;

            WriteBeginObject(objectNumber);
            
            // K 0 selects one-dimensional Group 3 coding, and EncodedByteAlign true matches the
            // encoder padding each scan line to a whole byte. Length is the encoded byte count,
            // and the image is named Im plus its object number, the name that the page resources
            // and content stream use.
            WriteLine("<< /Type /XObject /Subtype /Image /Name /Im{2} /Width {0} /Height {1}\r/BitsPerComponent 1 /Filter /CCITTFaxDecode /DecodeParms << /K 0 /EncodedByteAlign true /Columns {0} /Rows {1} /BlackIs1 true >>\r/Decode [ 1 0 ] /ColorSpace /DeviceGray /Length {3} >>"
                    , bitmap.Width
                    , bitmap.Height
                    , objectNumber
                    , encodedImageBytes.Length);
            WriteStreamInternal(encodedImageBytes, 0, encodedImageBytes.Length);
            
            WriteEndObject();
            // Advances the page counter so the next WritePage uses object numbers four higher.
            _currentPageNumber++;
        }
        
        private int WritePageContent()
        {
            int imageObjectNum = _currentPageObjectNumber + 2;
            int objNum = WriteBeginObject();

            // Scales the unit square in which PDF draws an image up to the page size in points;
            // the translate and rotate matrices are identities.
            string pageContents = string.Format("q \t% Save graphic state\r1 0 0 1 0 0 cm \t% Translate\r1 0 0 1 0 0 cm \t% Rotate\r{1} 0 0 {2} 0 0 cm \t% Scale\r/Im{0} Do \t% paint the image\rQ \t% restore graphic state"
                , imageObjectNum
                , _pageSize.Width
                , _pageSize.Height);

            // Length counts characters, which equal bytes because the text is written as ASCII.
            WriteLine("<< /Length {0} >>", pageContents.Length);
            WriteStreamInternal(pageContents);
            WriteEndObject();
            return objNum;
        }


        private void WriteStreamInternal(byte[] streamBytes, int offset, int count)
        {
            WriteLine("stream");
            
            int bytesLeftToWrite = count;
            int bytesOffset = offset;
            // Data is written in slices of 5000 bytes, so 12000 bytes go out as 5000, 5000 and
            // 2000.
            int bytesPerBatch = 5000;
            while( bytesLeftToWrite > 0 )
            {
                if ( bytesLeftToWrite < bytesPerBatch)
                {
                    Write( streamBytes, bytesOffset, bytesLeftToWrite );
                    bytesLeftToWrite = 0;
                }
                else
                {
                    Write( streamBytes, bytesOffset, bytesPerBatch );
                    bytesLeftToWrite -= bytesPerBatch;
                    bytesOffset      += bytesPerBatch;
                }
            }
            
            // A CR LF pair separates the data from the endstream keyword; the /Length value counts
            // only the data.
            Write( endStreamByteArray, 0 , 2 );
            WriteLine("endstream");
        }

        private void WriteStreamInternal(string content)
        {
            Write("stream\r" + content + "\rendstream\r");
        }
        
        private void WritePage()
        {
            // Page n gets object 10 + 4(n-1): page 1 is 10 and page 2 is 14, which leaves one
            // unused number after each page's three objects.
            _currentPageObjectNumber = 10 + ((_currentPageNumber-1) * 4);
            
            WriteBeginObject(_currentPageObjectNumber);
            WriteLine("<<");
            WriteLine("/Type /Page");
            WriteLine("/MediaBox [ 0 0 {0} {1} ]", PageSize.Width, PageSize.Height );
            
            WriteLine("/Parent {0} 0 R ", _pagesRootObjectNumber);
            WriteLine("/Resources << /XObject << /Im{0} {0} 0 R >> /ProcSet [ /PDF /ImageC ] >>", _currentPageObjectNumber+2);
            WriteLine("/Contents {0} 0 R", _currentPageObjectNumber + 1 );
            WriteLine(">>");

            WriteEndObject();
        }

        public int WriteBeginObject()
        {
            // The offset is recorded before the obj header is written, so the cross-reference row
            // points at the header line.
            _xrefTable.Add( new XrefEntry(ObjectNumber, this._streamPosition, true) );
            WriteLine("{0} 0 obj", ObjectNumber);
            return ObjectNumber;
        }
        public int WriteBeginObject(int objectNumber)
        {
            // Jumping ObjectNumber forward leaves gaps that WriteXrefTable fills with free rows.
            this.ObjectNumber = objectNumber;
            return WriteBeginObject();
        }
        
        public void WriteEndObject()
        {
            WriteLine("endobj");
            ObjectNumber++;
        }
        #endregion
        
        #region Private methods
        void Write(byte[] bytes, int offset, int count)
        {
            _baseStream.Write(bytes, offset, count);
            _streamPosition += count;
        }
        void Write(string format, params object[] args)
        {
            Write(string.Format(format, args));
        }
        
        void Write(string value)
        {
            byte[] bytes = _ascii.GetBytes(value);
            if ( bytes.Length != 0 )
            {
                _baseStream.Write(bytes, 0, bytes.Length);
                _streamPosition += bytes.Length;
            }
        }
        void WriteLine(string value)
        {
            Write(value);
            if ( ! _newlineIsCrOnly )
            {
                Write(CrLf, 0, 2);
            }
            else
            {
                Write(Cr, 0, 1);
            }
        }
        
        void WriteCommentLine(string value)
        {
            WriteLine( value );
            if ( _newlineIsCrOnly )
            {
                _streamPosition -= value.Length + 1;
            }
            else
            {
                _streamPosition -= value.Length + 2;
            }
        }
        void WriteLine(string format, params object[] args)
        {
            WriteLine( string.Format(format, args));
        }
        #endregion
        
        #region IDisposable Members

        public void Dispose()
        {
            this.Close();
        }

        #endregion
        static public void TiffToPdf(Bitmap bitmap, Stream target)
        {
            TiffPdfWriter writer = new TiffPdfWriter(target);
            // The page count comes from the TIFF's page frames, and WritePages needs it before the
            // document begins.
            writer.Pages = bitmap.GetFrameCount(FrameDimension.Page);
                     
            writer.WriteBeginDocument();
            
            writer.WriteImagePages(bitmap);
            
            writer.WriteEndDocument();
            
            // Closes the target stream passed in by the caller.
            writer.Close();
        }
        
        static public void TiffToPdf(Stream source, Stream target)
        {
            Bitmap bitmap = null;
            
            try
            {
                bitmap = new Bitmap(source);
                TiffToPdf(bitmap, target);
            }
            finally
            {
                // The bitmap is disposed even if conversion throws; the source stream is left open
                // for the caller.
                if ( bitmap != null )
                {
                    bitmap.Dispose();
                }
            }
        }
        
        static public void TiffToPdf(byte[] bitmapBytes, Stream target)
        {
            TiffToPdf(ToMemoryStream(bitmapBytes), target);
        }
        private static MemoryStream ToMemoryStream(byte[] pba)
        {
            MemoryStream writeTo = new MemoryStream(pba.Length);
            writeTo.Write(pba, 0, pba.Length);
            // Rewound so that the Bitmap reads from the first byte.
            writeTo.Seek(0, SeekOrigin.Begin);
            return writeTo;
        }
        
        private void WriteXrefTable()
        {
            if ( _xrefTable.Count == 0 )
            {
                return;
            }
            
            // startxref must hold the offset of the xref keyword itself.
            this._startXrefPosition = _streamPosition;
            
            int previousObjectNumber = _xrefTable[0].ObjectNumber;

            WriteLine("xref");
            // The subsection starts at object 0, and the count written is ObjectNumber + 1.
            WriteLine("{0} {1}", previousObjectNumber, ObjectNumber + 1 );
            
            XrefEntry entry = null;
            for(int i = 0; i < this.ObjectNumber; i++)
            {
                XrefEntry test = _xrefTable[i];
                
                // Rows are in write order, so a jump in object numbers means numbers that were
                // never written. After objects 1 and 2 the next row is 10, so free rows 3 through
                // 9 are inserted ahead of it and i moves past them.
                if ( test.ObjectNumber != previousObjectNumber )
                {
                    // We skipped at least one object number, we need to insert a dummy object
                    for( int j = previousObjectNumber; j < test.ObjectNumber; j++ )
                    {
                        entry = new XrefEntry(j, j, 65535, false );
                        _xrefTable.InsertAt(i++, entry);
                    }
                    previousObjectNumber = test.ObjectNumber;
                }
                previousObjectNumber++;
            }
            
            // An extra free row, numbered one past ObjectNumber, ends the table.
            entry = new XrefEntry( ObjectNumber + 1, 0, 65535, false );
            _xrefTable.Add( entry );
            
            
            foreach( XrefEntry writeEntry in _xrefTable )
            {
                writeEntry.WriteTo(this);
            }
            
            WriteLine("");
        }
        public void Close()
        {
            // Closes the underlying stream, including one the caller passed in.
            BaseStream.Close();
        }

        public Stream BaseStream
        {
            get
            {
                return _baseStream;
            }
        }
        
        public int ObjectNumber
        {
            get
            {
                return _objectNumber;
            }
            set
            {
                _objectNumber = value;
            }
        }
    }
}
