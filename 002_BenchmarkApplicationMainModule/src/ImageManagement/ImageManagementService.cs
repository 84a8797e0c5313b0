/*
 * Reads, checks for and saves document images through one of three backends. The
 * "Dockets"/"WebUseImageWebService" setting chooses a remote image web service or local storage.
 * For local storage, the "Documents"/"StoreImagesInDB" setting chooses between byte arrays on the
 * document record and files under a share folder. Settings are read from the repository on every
 * property access, so a changed setting takes effect on the next call. Each web call builds a
 * fresh client, proxy and timeout inside a using block.
 */
using System;
using System.Net;
using Benchmark.Domain.MainModule.Documents;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Domain.MainModule.Services;

namespace Benchmark.Application.MainModule.ImageManagement
{
    public class ImageManagementService : IImageManagementService
    {
        #region REPOSITORIES
        /// <summary>
        /// Repositories supplied once by the constructor and never reassigned; every setting,
        /// document and service-setting lookup goes through them.
        /// </summary>
        ISettingsRepository _settingsRepository;
        IDocumentRepository _documentRepository;
        IServiceRepository _serviceRepository;
        #endregion
        #region CONSTRUTORS
        public ImageManagementService(ISettingsRepository settingsRepository,
            IDocumentRepository documentRepository,
            IServiceRepository serviceRepository
            )
        {
            // Rejecting nulls here keeps the property getters and image methods from failing later
            // with a less specific NullReferenceException.
            if (settingsRepository == null)
                throw new ArgumentNullException("settingsRepository");
            if (documentRepository == null)
                throw new ArgumentNullException("documentRepository");
            if (serviceRepository == null)
                throw new ArgumentNullException("serviceRepository");

            _settingsRepository = settingsRepository;
            _documentRepository = documentRepository;
            _serviceRepository = serviceRepository;
        }

        #endregion

        #region PRIVATE PROPERTYS
        /// <summary>
        /// Decides between the web service and local storage in every public method; re-read on
        /// each access rather than cached.
        /// </summary>
        private bool UseService
        {
            get
            {
                return _settingsRepository.AsBoolean(new Domain.MainModule.Entities.SettingsSpecification("Dockets", "WebUseImageWebService"));
            }
        }
        private string ServiceEndPoint
        {
            get
            {
                return _settingsRepository.AsString(new Domain.MainModule.Entities.SettingsSpecification("Dockets", "ImageWebServiceEndPoint"));
            }
        }
        /// <summary>
        /// Only consulted on the local branch of the read methods; SaveImage never reads it and
        /// always writes to the file system.
        /// </summary>
        private bool StoreImagesInDB
        {
            get
            {
                return _settingsRepository.AsBoolean(new Domain.MainModule.Entities.SettingsSpecification("Documents", "StoreImagesInDB"));
            }
        }

        #endregion

        #region PRIVATE FUNCTIONS

        /// <summary>
        /// The stored value is in seconds and is returned in milliseconds, for example "30" gives
        /// 30000. A missing setting, empty text or non-numeric text falls back to 180000 (180
        /// seconds).
        /// </summary>
        private int GetImageWebServiceTimeout()
        {
            Domain.MainModule.Entities.cServiceSetting oServiceSetting = _serviceRepository.GetServiceSetting("Jail Web Service", "ImageWebServiceTimeout");
            string sTimeout = oServiceSetting != null ? oServiceSetting.SettingValue : null;
            if (!string.IsNullOrEmpty(sTimeout))
            {
                int iTimeOut = 0;
                if (int.TryParse(sTimeout, out iTimeOut))
                {
                    return iTimeOut * 1000;
                }
            }
            return 180000;
        }

        /// <summary>
        /// Resolves both paths to absolute form and checks the path is under the base. An empty
        /// base means the current directory. The separator is appended first so a base of C:\share
        /// does not match C:\share2\a.png. The comparison ignores case.
        /// </summary>
        private static bool IsWithinBaseFolder(string baseFolder, string path)
        {
            string fullBase = System.IO.Path.GetFullPath(string.IsNullOrEmpty(baseFolder) ? "." : baseFolder);
            if (!fullBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) &&
                !fullBase.EndsWith(System.IO.Path.AltDirectorySeparatorChar.ToString()))
            {
                fullBase += System.IO.Path.DirectorySeparatorChar;
            }
            string fullPath = System.IO.Path.GetFullPath(path);
            return fullPath.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase);
        }

        #endregion

        #region FUNCTIONS
        public byte[] GetCurrentImage(int documentId)
        {
            byte[] result = null;
            // With the service on, the local document record and the storage settings are not
            // consulted at all.
            if (UseService)
            {
                using (wsImage wsImg = new wsImage(ServiceEndPoint))
                {
                    wsImg.Proxy = GetWebProxy();
                    wsImg.Timeout = GetImageWebServiceTimeout();
                    result = wsImg.GetCurrentImage(documentId);
                }
            }
            else
            {
                Domain.MainModule.Entities.cDocument doc = _documentRepository.GetByDocumentID(documentId);

                // In file mode the full path is share and path joined with no separator added, so
                // one of them must supply it, for example \\srv\docs\ + 2020\a.tif. A missing file
                // leaves the result null rather than throwing.
                if (StoreImagesInDB)
                    result = doc.DocumentImage;
                else if (!string.IsNullOrEmpty(doc.DocumentPath) && !string.IsNullOrWhiteSpace(doc.DocumentShare) &&
                    !string.IsNullOrEmpty(doc.DocumentPath) && !string.IsNullOrWhiteSpace(doc.DocumentPath) &&
                    System.IO.File.Exists(string.Format("{0}{1}", doc.DocumentShare, doc.DocumentPath)))
                {
                    result = FENRIZA.Utilities.Misc.ByteArray.ReadFile(string.Format("{0}{1}", doc.DocumentShare, doc.DocumentPath));
                }
            }
            return result;
        }

        /// <summary>
        /// Same branching as GetCurrentImage, but reads the Original* image, share and path of the
        /// document.
        /// </summary>
        public byte[] GetOriginalImage(int documentId)
        {
            byte[] result = null;
            if (UseService)
            {
                using (wsImage wsImg = new wsImage(ServiceEndPoint))
                {
                    wsImg.Proxy = GetWebProxy();
                    wsImg.Timeout = GetImageWebServiceTimeout();
                    result = wsImg.GetOriginalImage(documentId);
                }
            }
            else
            {
                Domain.MainModule.Entities.cDocument doc = _documentRepository.GetByDocumentID(documentId);

                if (StoreImagesInDB)
                    result = doc.OriginalDocumentImage;
                else if (!string.IsNullOrEmpty(doc.OriginalDocumentPath) && !string.IsNullOrWhiteSpace(doc.OriginalDocumentShare) &&
                    !string.IsNullOrEmpty(doc.OriginalDocumentPath) && !string.IsNullOrWhiteSpace(doc.OriginalDocumentPath) &&
                    System.IO.File.Exists(string.Format("{0}{1}", doc.OriginalDocumentShare, doc.OriginalDocumentPath)))
                {
                    result = FENRIZA.Utilities.Misc.ByteArray.ReadFile(string.Format("{0}{1}", doc.OriginalDocumentShare, doc.OriginalDocumentPath));
                }
            }
            return result;
        }

        /// <summary>
        /// The original flag picks the Original* fields or the current ones. In DB mode an empty
        /// array counts as no image. In file mode only the file's existence is checked, not its
        /// content.
        /// </summary>
        public bool HasImage(int documentId, bool original)
        {
            bool b = false;
            if (UseService)
            {
                using (wsImage wsImg = new wsImage(ServiceEndPoint))
                {
                    wsImg.Proxy = GetWebProxy();
                    wsImg.Timeout = GetImageWebServiceTimeout();
                    b = wsImg.HasImage(documentId, original);
                }
            }
            else
            {
                Domain.MainModule.Entities.cDocument doc = _documentRepository.GetByDocumentID(documentId);
                if (original)
                {
                    if (StoreImagesInDB)
                        b = doc.OriginalDocumentImage != null && doc.OriginalDocumentImage.Length > 0;
                    else if (!string.IsNullOrEmpty(doc.OriginalDocumentPath) && !string.IsNullOrWhiteSpace(doc.OriginalDocumentShare) &&
                        !string.IsNullOrEmpty(doc.OriginalDocumentPath) && !string.IsNullOrWhiteSpace(doc.OriginalDocumentPath) &&
                        System.IO.File.Exists(string.Format("{0}{1}", doc.OriginalDocumentShare, doc.OriginalDocumentPath)))
                    {
                        b = true;
                    }
                }
                else
                {
                    if (StoreImagesInDB)
                        b = doc.DocumentImage != null && doc.DocumentImage.Length > 0;
                    else if (!string.IsNullOrEmpty(doc.DocumentPath) && !string.IsNullOrWhiteSpace(doc.DocumentShare) &&
                        !string.IsNullOrEmpty(doc.DocumentPath) && !string.IsNullOrWhiteSpace(doc.DocumentPath) &&
                        System.IO.File.Exists(string.Format("{0}{1}", doc.DocumentShare, doc.DocumentPath)))
                    {
                        b = true;
                    }
                }
            }
            return b;
        }

        /// <summary>
        /// Creates a new proxy for each web call that authenticates with the default credentials of
        /// the running process.
        /// </summary>
        internal WebProxy GetWebProxy()
        {
            return new WebProxy()
            {
                Credentials = CredentialCache.DefaultCredentials,
                UseDefaultCredentials = true
            };
        }

        /// <summary>
        /// The service branch forwards every argument unchanged. The local branch writes to the
        /// file system and reports success only if the file exists afterwards.
        /// </summary>
        public bool SaveImage(int documentId, byte[] document, string extension, string documentShare, string documentPath, bool overwriteReadOnly)
        {
            bool blnRet = false;
            if (UseService)
            {
                using (wsImage wsImg = new wsImage(ServiceEndPoint))
                {
                    wsImg.Proxy = GetWebProxy();
                    wsImg.Timeout = GetImageWebServiceTimeout();
                    try
                    {
                        blnRet = wsImg.SaveImage_v2_2(documentId, document, extension, documentShare, documentPath, overwriteReadOnly);
                    }
                    catch
                    {
                        throw;
                    }
                }
            }
            else
            {
                // Path.Combine returns documentPath alone when it is rooted. The containment check
                // then rejects any result that leaves the share, for example a path with ..\
                // segments.
                string docPath = System.IO.Path.Combine(documentShare, documentPath);
                if (!IsWithinBaseFolder(documentShare, docPath))
                    throw new ArgumentException("The document path must stay within the document share.", "documentPath");
                // The folder is everything before the last backslash. docPath must contain one, or
                // LastIndexOf returns -1 and Substring throws.
                string savePath = docPath.Substring(0, docPath.LastIndexOf(@"\"));
                try
                {
                    // Creates any missing intermediate folders; an existing folder is left as is.
                    if (!System.IO.Directory.Exists(savePath))
                    {
                        System.IO.Directory.CreateDirectory(savePath);
                    }
                }
                catch
                {
                    throw;
                }

                //STORE IMAGE TO FILE SYSTEM
                try
                {
                    FENRIZA.Utilities.Misc.ByteArray.WriteFile(docPath, document);
                }
                catch
                {
                    throw;
                }
                // The existence check after the write gives the return value: true only if the
                // file is present at docPath.
                blnRet = System.IO.File.Exists(docPath);
            }
            return blnRet;
        }

        #endregion
    }
}
