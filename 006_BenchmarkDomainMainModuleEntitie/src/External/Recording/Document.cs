/*
 * Gathers what a recording submission needs: grantor and grantee names, prepared-by and return-to
 * parties, and numbered file attachments, plus the code, county, state and execution date set by
 * the constructor. Callers construct it, then call AddName, AddParty and AddFile in any order and
 * read the results through getters. The path-based AddFile works out the file type from the
 * extension and may swap a TIFF for a converted copy. It then reads the bytes and hands them to
 * the byte-based AddFile, which wraps them in a File.
 */
namespace Benchmark.Domain.MainModule.Entities.External.Recording
{
    using System;
    using System.Collections.Generic;
    using eRecord.Pria;

    public class Document
    {
        /// <summary>
        /// These lists are never replaced, so the getters hand out the live lists; adding to Files
        /// or Grantors from outside changes this document.
        /// </summary>
        private List<Name> _grantors = new List<Name>();
        private List<Name> _grantees = new List<Name>();
        private List<File> _files = new List<File>();
        /// <summary>
        /// The constructor overwrites this default, so it never survives construction.
        /// </summary>
        private DateTime _executionDate = DateTime.Now;
        private string _countyName = string.Empty;
        private string _state = string.Empty;
        private const PRIA_DOCUMENT_Type _type = PRIA_DOCUMENT_Type.Other;
        private string _priaVersion = "1.2";
        private string _code = string.Empty;

        /// <summary>
        /// Each party stays null until AddParty is called for its type.
        /// </summary>
        private Name _returnToParty;
        private Name _preparedByParty;

        public Document(string documentCode, string countyName, string state, DateTime executionDate)
        {
            this._code = documentCode;
            this._countyName = countyName;
            this._state = state;
            this._executionDate = executionDate;
        }

        /// <summary>
        /// nameType picks the list; a value other than Grantor or Grantee adds nothing.
        /// </summary>
        public void AddName(string firstName, string middleName, string lastName, bool individual, eNameType nameType)
        {
            switch (nameType)
            {
                case eNameType.Grantor:
                    this._grantors.Add(new Name(firstName, middleName, lastName, individual));
                    break;
                case eNameType.Grantee:
                    this._grantees.Add(new Name(firstName, middleName, lastName, individual));
                    break;
            }
        }

        /// <summary>
        /// A second call for the same type replaces the earlier party rather than adding one; the
        /// full name becomes the Name's last name.
        /// </summary>
        public void AddParty(string fullName, bool individual, ePartyType partyType)
        {
            switch (partyType)
            {
                case ePartyType.PreparedBy:
                    this._preparedByParty = new Name(fullName, individual);
                    break;
                case ePartyType.ReturnTo:
                    this._returnToParty = new Name(fullName, individual);
                    break;
            }
        }

        public void AddFile(string fileName, DateTime currDate)
        {
            bool deleteConverted = false;
            // Null, empty and whitespace-only paths are rejected before the disk is touched; an
            // unlisted extension fails below, also before any read.
            if (fileName == null || fileName.Trim().Length == 0)
            {
                throw new ArgumentNullException("fileName");
            }

            eFileType type = eFileType.Tiff;
            System.IO.FileInfo theFileInfo = new System.IO.FileInfo(fileName);

            // Lower-casing makes the match case-insensitive, so SCAN.TIF takes the TIFF branch.
            switch (theFileInfo.Extension.ToLower())
            {
                case ".tif":
                case ".tiff":
                    type = eFileType.Tiff;
                    // For TIFF input, fileName may now point to a converted copy; deleteConverted
                    // receives CheckCompression's isSource, so it is false when such a copy was made.
                    fileName = FENRIZA.Utilities.Misc.Tiff.CheckCompression(fileName, ref deleteConverted, currDate);
                    break;
                case ".pdf":
                    type = eFileType.PDF;
                    break;
                case ".doc":
                case ".docx":
                    type = eFileType.Word;
                    break;
                case ".bmp":
                    type = eFileType.Bitmap;
                    break;
                case ".html":
                case ".htm":
                    type = eFileType.Bitmap;
                    break;
                default:
                    throw new NotSupportedException("File Type Not Supported");
            }

            byte[] bytes = null;

            // The whole file goes into one array sized to the stream length; FileShare.Read lets
            // other readers keep it open meanwhile.
            using (System.IO.FileStream fs = new System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read))
            {
                bytes = new byte[fs.Length];
                fs.Read(bytes, 0, Convert.ToInt32(fs.Length));
            }

            // Adding happens before cleanup, so the bytes are already held in memory when the
            // converted copy is deleted.
            AddFile(bytes, type);

            // A converted copy, if one was made, is then deleted; a failed delete is ignored and
            // the file stays attached.
            if (type == eFileType.Tiff && deleteConverted == false)
            {
                try
                {
                    System.IO.File.Delete(fileName);
                }
                catch (Exception)
                {
                    //not critical process...continue.
                }
            }
        }

        /// <summary>
        /// The name is the 1-based position at call time: with two files already attached, the new
        /// one is named "3".
        /// </summary>
        public void AddFile(byte[] file, eFileType fileType)
        {
            File theFile = new File(file, fileType, (this._files.Count + 1).ToString());
            this._files.Add(theFile);
        }

        public List<File> Files
        {
            get
            {
                return this._files;
            }
        }
        public List<Name> Grantors
        {
            get
            {
                return this._grantors;
            }
        }
        public List<Name> Grantees
        {
            get
            {
                return this._grantees;
            }
        }
        public Name PreparedByParty
        {
            get
            {
                return this._preparedByParty;
            }
        }
        public Name ReturnToParty
        {
            get
            {
                return this._returnToParty;
            }
        }
        public string Code
        {
            get
            {
                return this._code;
            }
        }
        /// <summary>
        /// Static and independent of any instance; Enum.GetName yields the member name "Other".
        /// </summary>
        public static string Type
        {
            get
            {
                return Enum.GetName(typeof(PRIA_DOCUMENT_Type), PRIA_DOCUMENT_Type.Other);
            }
        }
        /// <summary>
        /// PriaVersion is the only settable property; it starts at "1.2".
        /// </summary>
        public string PriaVersion
        {
            get
            {
                return this._priaVersion;
            }
            set
            {
                this._priaVersion = value;
            }
        }
        public string County
        {
            get
            {
                return this._countyName;
            }
        }
        public string State
        {
            get
            {
                return this._state;
            }
        }
        public DateTime ExecutionDate
        {
            get
            {
                return this._executionDate;
            }
        }
    }
}
