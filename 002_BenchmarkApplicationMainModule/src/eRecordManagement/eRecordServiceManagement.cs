/*
 * Runs e-recording over stored cErecord packages. ProcessPackages picks an IRecordDocument
 * implementation by system name, submits each unsubmitted package, then retrieves each submitted
 * one. A successful retrieve copies the endorsement data onto the package, commits it, and stores
 * the returned images either under a new docket entry (SaveImages) or over the package's existing
 * documents (UpdateImages). If image storing fails, UndoRetrieveUpdate_ErrorOccurred clears the
 * copied fields and commits again. Settings decide whether images go to files on a share or to
 * bytes in the database.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Benchmark.Domain.MainModule.Recording;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Domain.MainModule.Entities.External.Recording;
using Benchmark.Domain.MainModule.Documents;

namespace Benchmark.Application.MainModule.eRecordManagement
{
	public class eRecordServiceManagement : IeRecordManagementService
	{
        private IeRecordRepository _eRecordRepository;

		private IServiceLogRepository _logRepository;
        private ISettingsRepository _settingRepository;
        private IDocumentRepository _documentRepository;

        /// <summary>
        /// Both this and eRecordUrl are set at the start of ProcessPackages and stay on the
        /// instance until the next call.
        /// </summary>
        private string eRecordSystem
        {
            get;
            set;
        }
        private string eRecordUrl
        {
            get;
            set;
        }

        /// <summary>
        /// All four repositories are required; a null one throws ArgumentNullException named after
        /// the parameter, before any field is set.
        /// </summary>
        public eRecordServiceManagement(IeRecordRepository eRecordRepository,
            IServiceLogRepository logRepository,
            ISettingsRepository settingsRepository,
            IDocumentRepository documentRepository)
        {
            if (eRecordRepository == null) throw new ArgumentNullException("eRecordRepository");
            if (logRepository == null) throw new ArgumentNullException("logRepository");
            if (settingsRepository == null) throw new ArgumentNullException("settingsRepository");
            if (documentRepository == null) throw new ArgumentNullException("documentRepository");

            _eRecordRepository = eRecordRepository;
            _logRepository = logRepository;
            _settingRepository = settingsRepository;
            _documentRepository = documentRepository;
        }

        #region IeRecordManagementService Members

        /// <summary>
        /// Recorded, and any other value, returns null, which is why callers check for null before
        /// counting.
        /// </summary>
        public IQueryable<cErecord> GetPackages(ePackageType packageType)
		{
			IQueryable<cErecord> lrec = null;
			
			switch (packageType)
			{
				case ePackageType.NotSubmitted:
                    lrec = _eRecordRepository.GetUnsubmittedRecordings();
					break;
				case ePackageType.Submitted:
                    lrec = _eRecordRepository.GetSubmittedRecordings();
					break;
				case ePackageType.Recorded:
					break;
			}
			return lrec;
		}

        /// <summary>
        /// Returns false when no package has this id. Otherwise it overwrites the five fields,
        /// stamps ModifyDate and commits at once, independent of the batched commit in
        /// ProcessPackages.
        /// </summary>
        public Boolean UpdatedSubmitted(System.Int32 id, System.DateTime dateSubmitted, System.String errors, System.String status, System.Int32 transactionId)
		{
			cErecord rec = _eRecordRepository.GetPackage(id);
			if (rec != null)
			{
                rec.DateSubmitted = dateSubmitted;
				rec.Errors = errors;
				rec.Status = status;
				rec.TransactionID = transactionId;
				rec.ModifyDate = DateTime.Now;
                _eRecordRepository.Modify(rec);
                _eRecordRepository.UnitOfWork.CommitAndRefreshChanges();
				return true;
			}
			return false;
		}

        public void ProcessPackages(String recordingSystem, String endPointUrl)
        {
            eRecordSystem = recordingSystem;
            eRecordUrl = endPointUrl;

            // Read once per pass and handed to the recorder's constructor.
            Boolean prefixLegalDesc = _settingRepository.AsBoolean(new SettingsSpecification("eRecord", "PrefixLegalReference"));

            IRecordDocument rec = null;

            // The match ignores case, so "norrenia" and "Norrenia" both select Norrenia. FENRIZA
            // and unknown names throw before any package is read, so nothing is submitted or
            // committed.
            switch(eRecordSystem.ToUpper())
            {
                case "ONCORE":
                    rec = new OnCore(eRecordUrl, prefixLegalDesc);
                    break;
                case "ACCLAIM":
                    rec = new Acclaim(eRecordUrl, prefixLegalDesc);
                    break;
                case "NORRENIA":
                    rec = new Norrenia(eRecordUrl, prefixLegalDesc);
                    break;
                case "FENRIZA":
                    throw new NotImplementedException();
                default:
                    throw new ArgumentException("Invalid Recording System defined");
            }


            IQueryable<cErecord> packages;

            packages = GetPackages(ePackageType.NotSubmitted);

            if (packages != null && packages.Count() > 0)
            {
                foreach (cErecord item in packages)
                {
                    // Each package is isolated: a failure is swallowed so the remaining packages
                    // still get processed. Submit results are only marked modified here and are
                    // committed by the commit at the end of the pass, after the retrieve phase.
                    try
                    {
                        if (rec != null)
                        {
                            // Submit writes the transaction number, status and errors onto the
                            // item; its return value is not used here.
                            rec.Submit(item);

                            item.ModifyDate = DateTime.Now;

                            _eRecordRepository.Modify(item);
                        }
                    }
                    catch (Exception exSubmitted)
                    {
                    }
                }
            }

            // Reads the submitted set after the submit loop; the submit changes are marked
            // modified but not yet committed at this point.
            packages = GetPackages(ePackageType.Submitted);
            if (packages != null && packages.Count() > 0)
            {
                foreach (cErecord item in packages)
                {
                    try
                    {
                        if (rec != null)
                        {
                            // A true result means Endorsement was just built for this item. A
                            // false result can leave an earlier package's endorsement in
                            // rec.Endorsement, so the copy happens only in this branch.
                            if (rec.Retrieve(item))
                            {
                                item.ModifyDate = DateTime.Now;

                                if (rec.Endorsement != null)
                                {
                                    // RawData is the rewritten return XML that Norrenia
                                    // deserialized.
                                    item.PackageRecorded = rec.Endorsement.RawData;
                                    item.NumberOfPages = rec.Endorsement.NumberOfPages;
                                    item.RecordDate = rec.Endorsement.RecordedDate;
                                    item.ClerkNumber = rec.Endorsement.ClerkNumber;
                                    item.BookType = rec.Endorsement.BookType;
                                    item.BookNumber = rec.Endorsement.BookNumber;
                                    item.PageNumber = rec.Endorsement.PageNumber;
                                    item.ReceiptNumber = rec.Endorsement.ReceiptNumber;
                                    item.RecordingFees = rec.Endorsement.Fees;
                                }

                                _eRecordRepository.Modify(item);
                                // Committed before any image work; if the images then fail, the
                                // catch below reverts these fields with a second commit.
                                _eRecordRepository.UnitOfWork.CommitAndRefreshChanges();

                                try
                                {
                                    UpdateImagesForErecord(item, rec.Endorsement);
                                }
                                catch (Exception exImageUpdate)
                                {
                                    // The new exception text goes ahead of the existing errors, so
                                    // the newest failure appears first.
                                    item.Errors = exImageUpdate.ToString() + Environment.NewLine + item.Errors;
                                    UndoRetrieveUpdate_ErrorOccurred(item);
                                }
                            }
                            else
                            {
                                // Since we're only pulling back recordings where the last status request was 'D', we can fail on Errors here
                                if (!String.IsNullOrWhiteSpace(item.Errors) && !String.IsNullOrEmpty(item.Errors))
                                {
                                    // Only an item that carries error text is marked modified; the
                                    // final commit below saves it.
                                    item.ModifyDate = DateTime.Now;
                                    _eRecordRepository.Modify(item);
                                }
                            }
                        }
                    }
                    catch (Exception exRetrieved)
                    {
                    }
                }
            }

            // Commits the Modify calls made without their own commit, including those from the
            // submit phase and the error-only updates, also when no package is in submitted state.
            _eRecordRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        #endregion
                

        /// <summary>
        /// Nullable fields go back to null and strings to empty, then the change is committed at
        /// once, because ProcessPackages has already committed the copied values. Status and Errors
        /// are left as they are.
        /// </summary>
        private void UndoRetrieveUpdate_ErrorOccurred(cErecord p)
        {
            p.PackageRecorded = null;
            p.NumberOfPages = null;
            p.RecordDate = null;
            p.ClerkNumber = String.Empty;
            p.BookType = String.Empty;
            p.BookNumber = String.Empty;
            p.PageNumber = String.Empty;
            p.ReceiptNumber = String.Empty;
            p.RecordingFees = null;
            
            _eRecordRepository.Modify(p);
            _eRecordRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        /// <summary>
        /// The CreateNewDocketEntry setting chooses the path. A new entry is created for e.ID with
        /// the page count; if SaveImages throws, the entry is deleted through e.eRecordID and the
        /// exception rethrown, so ProcessPackages reverts the record fields.
        /// </summary>
        private void UpdateImagesForErecord(cErecord e, RecordingEndorsement endorsement)
        {
            if (_settingRepository.AsBoolean(new SettingsSpecification("eRecord", "CreateNewDocketEntry")))
            {
                // Create new case record, then attach imaged documents to this record
                Int32 newCaseDocketID = _eRecordRepository.CreateNewDocketEntryForRecording(e.ID, endorsement.NumberOfPages);
                try
                {
                    SaveImages(newCaseDocketID, endorsement.EndorsedFiles);
                }
                catch (Exception exException)
                {
                    DeleteNewDocketEntry(e.eRecordID, newCaseDocketID);
                    throw exException;
                }
            }
            else
            {
                // Update existing images with those from the recording office
                UpdateImages(e, endorsement);
            }
        }

        private void UpdateImages(cErecord e, RecordingEndorsement endorsement)
        {
            Boolean bImageInDB = _settingRepository.AsBoolean(new SettingsSpecification("Documents", "StoreImagesInDB"));

            // Document i receives frame i of the first endorsed file, and extra frames are
            // ignored. With fewer frames than documents, the indexer below throws
            // ArgumentOutOfRangeException; pages replaced before that keep their new images, since
            // each page commits on its own.
            cDocument[] images = _documentRepository.DocumentsForErecord(e.eRecordID).ToArray();
            
            // This routine assumes we're recording in Georgia.
            eFileType eType = eFileType.Tiff;

            File image = null;
            String path = String.Empty;
            String documentShare = String.Empty;
            String documentPath = String.Empty;

            List<byte[]> EndorsedImages = new List<byte[]>();
            // With no endorsed files the list stays empty.
            if (endorsement.EndorsedFiles != null)
            {
                EndorsedImages = endorsement.EndorsedFiles[0].GetFramesAsPages();
            }

            for (Int32 page = 0; page < images.Length; page++)
            {
                cDocument image1 = images[page];

                // Convert our image data into a File object so we can access the raw data
                image = new File(EndorsedImages[page], eType);

                // Get the extension for the first image in order to update the case docket entries record.
                image1.DocumentExtension = eFileTypeToFileExtension(eType).Replace(".", "");

                if (!bImageInDB)
                {
                    // File mode changes only documents whose current file exists; the others are
                    // skipped without error.
                    String filePath = System.IO.Path.Combine(image1.DocumentShare, image1.DocumentPath);

                    // Verify we're updating an existing image and the page is not going to be created
                    if (System.IO.File.Exists(filePath))
                    {
                        try
                        {
                            // Keeps a backup beside the original. If a .bak already exists, Copy
                            // throws, the error is ignored, and the old .bak is kept and still
                            // passes the check below.
                            System.IO.File.Copy(filePath, filePath + ".bak");
                        }
                        catch (Exception exImageCopyFailed)
                        {
                        }

                        if (System.IO.File.Exists(filePath + ".bak"))
                        {
                            // Rename the file to include the word "RECORDED" inside the filename
                            _documentRepository.GetImagePathForNewDocument(image1.SourceTableName
                                , image1.SourceTableID.Value
                                , String.Empty
                                , image1.ID
                                , image1.DocumentExtension
                                , image1.PageSequence.Value
                                , ref documentShare
                                , ref documentPath);

                            // For example, "abc/17.tif" becomes "abc/17.RECORDED.tif". The
                            // original file is not deleted; the document record is pointed at the
                            // new name.
                            documentPath = documentPath.Replace("." + image1.DocumentExtension, ".RECORDED." + image1.DocumentExtension);

                            path = System.IO.Path.Combine(documentShare, documentPath);
                            if (System.IO.File.Exists(path))
                            {
                                // Removes any file already at the target so ToFile writes a fresh
                                // one.
                                System.IO.File.Delete(path);
                            }

                            try
                            {
                                image.ToFile(path);
                            }
                            catch (Exception exError)
                            {
                                // Restores the original from .bak only when the original is
                                // missing, then rethrows.
                                if (!System.IO.File.Exists(filePath))
                                {
                                    System.IO.File.Copy(filePath + ".bak", filePath);
                                }

                                throw exError;
                            }

                            // The record is updated and committed per page only once the new file
                            // exists; otherwise the original is restored and an exception thrown.
                            if (System.IO.File.Exists(path))
                            {
                                image1.ModifyByUserID = 0;
                                image1.ModifyDate = DateTime.Now;
                                image1.DocumentShare = documentShare;
                                image1.DocumentPath = documentPath;

                                _documentRepository.Modify(image1);
                                _documentRepository.UnitOfWork.CommitAndRefreshChanges();
                            }
                            else
                            {
                                if (!System.IO.File.Exists(filePath))
                                {
                                    System.IO.File.Copy(filePath + ".bak", filePath);
                                }

                                throw new Exception("Failed to save new image(s)");
                            }
                        }
                    }
                }
                else
                {
                    // Database mode replaces DocumentImage with the frame's bytes, takes no backup
                    // and commits per page.
                    image1.ModifyByUserID = 0;
                    image1.ModifyDate = DateTime.Now;
                    image1.DocumentImage = image.FileBytes();

                    _documentRepository.Modify(image1);
                    _documentRepository.UnitOfWork.CommitAndRefreshChanges();
                }
            }
        }

        private void DeleteNewDocketEntry(Int32 eRecordId, Int32 caseDocketId)
        {
            _eRecordRepository.DeleteNewDocketEntryForRecording(eRecordId, caseDocketId);
        }

        
        /// <summary>
        /// Each frame of the first file becomes page x+1 (x = 0 gives page 1) of document sequence
        /// 1 under the tblCaseDocket row caseDocketID. With files null, no pages are created.
        /// </summary>
        private void SaveImages(Int32 caseDocketID, File[] files)
        {
            // Load settings
            Boolean bImageInDB = _settingRepository.AsBoolean(new SettingsSpecification("Documents", "StoreImagesInDB"));

            // This routine assumes we're recording in Georgia.
            eFileType eType = eFileType.Tiff;

            File image = null;
            String path = String.Empty;
            String documentShare = String.Empty;
            String documentPath = String.Empty;

            List<byte[]> EndorsedImages = new List<byte[]>();
            if (files != null)
            {
                EndorsedImages = files[0].GetFramesAsPages();
            }

            for (Int32 x = 0; x < EndorsedImages.Count; x++)
            {
                image = new File(EndorsedImages[x], eFileType.Tiff);

                if (!bImageInDB)
                {
                    // We'll just use the default images folder for creating entries for the recordings' images
                    // Declare 'new case docket entry', load 'document extension'
                    // Get the path
                    // Save the image to the path

                    // Add a record to the tblCaseDocket (we're only allowing one image, a TIFF, no options exists yet for other types)
                    cDocument image2 = new cDocument
                    {
                        SourceTableID = caseDocketID,
                        SourceTableName = "tblCaseDocket",
                        DocumentSequence = 1,
                        PageSequence = x + 1,
                        DocumentExtension = eFileTypeToFileExtension(eType).Replace(".", ""),
                        CreateDate = DateTime.Now,
                        CreateByUserID = 0
                    };

                    // The row is committed before the path is requested, because the path is built
                    // from image2.ID.
                    _documentRepository.Add(image2);
                    _documentRepository.UnitOfWork.CommitAndRefreshChanges();

                    _documentRepository.GetImagePathForNewDocument(image2.SourceTableName,
                        image2.SourceTableID.Value,
                        String.Empty,
                        image2.ID,
                        image2.DocumentExtension,
                        image2.PageSequence.Value,
                        ref documentShare,
                        ref documentPath);
                    path = System.IO.Path.Combine(documentShare, documentPath);

                    if (System.IO.File.Exists(path))
                    {
                        System.IO.File.Delete(path);
                    }

                    try
                    {
                        image.ToFile(path);
                    }
                    catch (Exception exError)
                    {
                        // The row added above stays in place; the caller deletes the docket entry
                        // instead.
                        throw exError;
                    }

                    if (System.IO.File.Exists(path))
                    {
                        image2.ModifyByUserID = 0;
                        image2.ModifyDate = DateTime.Now;
                        image2.DocumentShare = documentShare;
                        image2.DocumentPath = documentPath;

                        _documentRepository.Modify(image2);
                        _documentRepository.UnitOfWork.CommitAndRefreshChanges();
                    }
                    else
                    {
                        // Also reached when ToFile returns without leaving a file at the path.
                        throw new Exception("Failed to save new image(s)");
                    }
                }
                else
                {
                    cDocument image2 = new cDocument
                    {
                        SourceTableID = caseDocketID,
                        SourceTableName = "tblCaseDocket",
                        DocumentSequence = 1,
                        PageSequence = x + 1,
                        DocumentExtension = eFileTypeToFileExtension(eType).Replace(".", ""),
                        CreateDate = DateTime.Now,
                        CreateByUserID = 0,
                        DocumentImage = image.FileBytes()
                    };

                    // Database mode needs a single add and commit, since the bytes travel inside
                    // the row.
                    _documentRepository.Add(image2);
                    _documentRepository.UnitOfWork.CommitAndRefreshChanges();
                }
            }
        }

		/// <summary>
		/// The match ignores case and defaults to Tiff for unknown types; a null type throws at
		/// ToLower.
		/// </summary>
		public static eFileType MIMEStringToFileType(String type)
		{
			switch(type.ToLower())
			{
				case "image/tiff":
					return eFileType.Tiff;
				case "application/pdf":
					return eFileType.PDF;
				case "application/msword":
					return eFileType.Word;
                case "image/bmp":
                    return eFileType.Bitmap;
                default:
                    return eFileType.Tiff;
			}
		}

        /// <summary>
        /// Returns the extension with a leading dot, which callers strip with Replace; a type
        /// without a case gives "".
        /// </summary>
        public static String eFileTypeToFileExtension(eFileType eType)
        {
            String sExtension = String.Empty;

            switch (eType)
            {
                case eFileType.Bitmap:
                    sExtension = ".bmp";
                    break;
                case eFileType.Html:
                    sExtension = ".html";
                    break;
                case eFileType.PDF:
                    sExtension = ".pdf";
                    break;
                case eFileType.Tiff:
                    sExtension = ".tif";
                    break;
                case eFileType.Word:
                    sExtension = ".doc";
                    break;
            }

            return sExtension;
        }
    }
}
