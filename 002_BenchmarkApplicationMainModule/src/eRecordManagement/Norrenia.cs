/*
 * Talks to one PRIA recording web service on behalf of a cErecord package. Submit sends the
 * package XML with the item's credentials, stores the transaction number from the reply, and then
 * asks for the status. Retrieve asks for the status again. For codes C and D it downloads the
 * return file, rewrites two attributes and deserializes it into BatchEntries; when the first
 * document is accepted, CreateEndorsement fills the Endorsement property. Each service call first
 * requires Ready, and Endorsement stays set between calls, so callers read it right after a true
 * Retrieve.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Xml;
using System.Xml.Serialization;

using OfficialRecording.Proxies.eRecord.Proxies.Norrenia;
using eRecord.PriaNorrenia;

using Benchmark.Domain.MainModule.Entities.External.Recording;
using Benchmark.Domain.MainModule.Entities;

using File = Benchmark.Domain.MainModule.Entities.External.Recording.File;

namespace Benchmark.Application.MainModule.eRecordManagement
{
	/// <summary>
	/// Client for the Norrenia PRIA recording web service: submits packages, polls status, and
	/// builds a RecordingEndorsement from the returned file.
	/// </summary>
	public class Norrenia: IRecordDocument
	{
        /// <summary>
        /// Only stores the two values; no connection is made until Submit, Retrieve or GetStatus
        /// runs.
        /// </summary>
        public Norrenia(String endpointUrl, Boolean prefixLegalDescription)
		{
			EndPointUrl = endpointUrl;
			PrefixLegalDescription = prefixLegalDescription;
		}

		/// <summary>
		/// Set only by CreateEndorsement and never cleared, so after a false Retrieve it still
		/// holds the endorsement of an earlier package.
		/// </summary>
		public RecordingEndorsement Endorsement { get; set; }

		public Boolean Ready
		{
			get
			{
				// True for any URL holding a non-whitespace character. Null, "" and "   " all give
				// false, which makes Submit skip the call and GetStatus answer "NONE".
				return ((EndPointUrl != null && EndPointUrl.Length > 0 && !String.IsNullOrWhiteSpace(EndPointUrl)));
			}
		}

        public String EndPointUrl { get; set; }
        private Boolean _prefixLegalDesc;
        public Boolean PrefixLegalDescription
        {
            get { return _prefixLegalDesc; }
            set { _prefixLegalDesc = value; }
        }

    
		/// <summary>
		/// Results land on the item, not the return value: TransactionID and Status when the reply
		/// has a colon, Errors when it has none or when any exception occurs. When not Ready the
		/// item is left unchanged.
		/// </summary>
		public Boolean Submit(cErecord item)
		{
			Boolean bResult = false;
			String xml = String.Empty;
			Byte[] filePack = null;

			xml = item.PackageSubmitted;
			
			// The package XML is sent as its UTF-8 bytes.
			filePack = ToBase64(xml);

			if(Ready)
			{
				try
				{
					using(eRecordPRIA proxy = new eRecordPRIA(EndPointUrl))
					{
                        // Each call in this class uses the same 300000 ms (five minute) timeout.
                        proxy.Timeout = 300000;
						string submit = proxy.SubmitFile(item.UserName, item.Password, filePack);

						// The reply is split on every ':' and only the second part is read. For
						// example, "OK:4711" gives TransactionID 4711, after which the status is
						// fetched and mapped by ConvertStatusCode. A non-numeric second part makes
						// Convert.ToInt32 throw, and that exception is caught below into Errors.
						string[] arrStatus = submit.Split(":".ToCharArray());
						if(arrStatus.Length > 1)
						{
							item.TransactionID = Convert.ToInt32(arrStatus[1]);
							item.Status = ConvertStatusCode(GetStatus(item));
						}                        
						else
						{
							item.Errors = submit;
						}
					}
				}
                catch (System.Net.WebException exWeb)
                {
                    // Both handlers overwrite Errors with the full exception text, replacing any
                    // earlier error text on the item.
                    item.Errors = exWeb.ToString();
                }
				catch(Exception exMain)
				{
					item.Errors = exMain.ToString();
				}
			}
			else
			{
				bResult = Ready;
			}
            
			return bResult;
		}

		/// <summary>
		/// Returns true only when the return file is fetched, its first document is ACCEPTED and
		/// Endorsement has been rebuilt; for rejected documents the error lines are appended to
		/// item.Errors instead.
		/// </summary>
		public Boolean Retrieve(cErecord item)
		{
			Boolean result = false;
			Boolean pack = false;
            // When not Ready, GetStatus gives "NONE", whose first letter "N" leaves pack false, so
            // nothing is downloaded.
            String status = GetStatus(item).Substring(0, 1);

            switch (status)
            {
                case "N":
                    pack = false;
                    break;
                case "A":
                    pack = false;
                    break;
                case "Q":
                    pack = false;
                    break;
                case "I":
                    pack = false;
                    break;
                case "C":
                    pack = true;
                    break;
                case "D":
                    pack = true;
                    break;
            }

			if(pack)
			{
				// get package one last time
				using(eRecordPRIA proxy = new eRecordPRIA(EndPointUrl))
				{
                    proxy.Timeout = 300000;
					Byte[] base64Encoded = proxy.GetReturnFile(item.UserName, item.Password, Convert.ToInt64(item.TransactionID));
                    // The returned bytes are decoded as ASCII, so any byte above 127 becomes '?'
                    // in the XML text.
                    String xml64 = new System.Text.ASCIIEncoding().GetString(base64Encoded);
                    String sCounty = String.Empty;

                    // Reads the value of the first _DocumentCode attribute up to the next closing
                    // quote and bracket. For example, _DocumentCode="DEED"> gives "DEED", and the
                    // next line turns <RECORDED_DOCUMENT _Type="DEED" into _Type="Other".
                    Int32 iStart = xml64.IndexOf("_DocumentCode=\"") + ("_DocumentCode=\"").Length;
                    Int32 iStop = xml64.IndexOf("\">", iStart);
                    sCounty = xml64.Substring(iStart, iStop - iStart);

                    xml64 = xml64.Replace(String.Format("<RECORDED_DOCUMENT _Type=\"{0}\"", sCounty), String.Format("<RECORDED_DOCUMENT _Type=\"{0}\"", "Other"));
                    // The rewritten text is both what gets deserialized and what CreateEndorsement
                    // stores as RawData.
                    xml64 = xml64.Replace("_BookType=\"OR\"", "_BookType=\"Other\"");

                    BatchEntries packages = Deserialize(xml64);

                    // Only the first batch entry and its first document are examined; any others
                    // are ignored.
                    if (packages.BatchEntry.Length > 0)
                    {
                        if (packages.BatchEntry[0].BatchDocs[0].DocStatus == typeStatusEnum.ACCEPTED)
                        {
                            // Save Package
                            result = true;

                            CreateEndorsement(packages.BatchEntry[0], xml64);
                        }
                        else if ((packages.BatchEntry[0].BatchDocs[0].DocStatus == typeStatusEnum.REJECTED || packages.BatchEntry[0].BatchDocs[0].DocStatus == typeStatusEnum.ReRoute
                            || status == "E") && packages.BatchEntry[0].BatchErrors.Length > 0)
                        {
                            // Each error appends "(number) message" and a newline to the existing
                            // Errors; an error lacking a number or a message appends a generic
                            // line instead.
                            foreach (typeErrorInfo e in packages.BatchEntry[0].BatchErrors)
                            {
                                if (e.ErrorNo != null && e.ErrorMessage != null)
                                    item.Errors += String.Format("({0}) {1}", e.ErrorNo, e.ErrorMessage + Environment.NewLine);
                                else
                                    item.Errors += "Unknown Error occured, or not defined." + Environment.NewLine;
                            }
                        }
                    }
                }
			}

			return result;
		}

        #region Mutators

        /// <summary>
        /// The package must be a typeBatchEntry or the cast throws. The first document, its first
        /// RECORDED_DOCUMENT and its first RECORDING_ENDORSEMENT are read; an empty array throws
        /// before Endorsement changes.
        /// </summary>
        public void CreateEndorsement(object package, String xml)
        {
            RecordingEndorsement endorsement = null;
            eRecord.PriaNorrenia.typeBatchEntry typed = (typeBatchEntry)package;
            eRecord.PriaNorrenia.DOCUMENT d = typed.BatchDocs[0];
            eRecord.PriaNorrenia.RECORDED_DOCUMENT doc = d.RECORDED_DOCUMENT[0];
            eRecord.PriaNorrenia.RECORDING_ENDORSEMENT endorse = d.RECORDING_ENDORSEMENT[0];

            XmlDocument xDoc = new XmlDocument();
            xDoc.XmlResolver = null;
            xDoc.LoadXml(xml);

            Int32 iNumberOfPages = 0;
            DateTime dDateReceived;
            dDateReceived = new DateTime();
            Byte[] byteOriginal;

            String sCountyRecorded = String.Empty;
            String sStateRecorded = String.Empty;
            String sInstrumentNumber = String.Empty;
            String sBookType = String.Empty;
            String sBookNumber = String.Empty;
            String sPageNumber = String.Empty;
            String sReceiptNumber = String.Empty;

            Decimal dRecordingFees = 0.00M;

            List<File> images = new List<File>();
            String sClerkNumber = String.Empty;
            String sBatchKey = String.Empty;

            iNumberOfPages = Convert.ToInt32(endorse._NumberOfPages);

            dDateReceived = Convert.ToDateTime(endorse._RecordedDate);

            // Recording
            if (endorse._RecordedCounty != null)
                sCountyRecorded = endorse._RecordedCounty;

            if (endorse._RecordedState != null)
                sStateRecorded = endorse._RecordedState;

            if (doc._BookType == eRecord.PriaNorrenia.RECORDED_DOCUMENT_BookType.OR)
                sBookType = "OR";
            else
                sBookType = Enum.GetName(typeof(eRecord.PriaNorrenia.RECORDED_DOCUMENT_BookType), doc._BookType);

            sBookNumber = doc._BookNumber;
            sPageNumber = doc._PageNumber;
            sInstrumentNumber = doc._InstrumentNumber;

            sReceiptNumber = "NONE";

            // ClerkNumber and BatchKey both take the batch ID, while the receipt number is the
            // fixed "NONE" set above.
            sClerkNumber = typed.BatchID; 

            sBatchKey = typed.BatchID; 

            // Sums every fee of the first _FEES group, so 25.00 and 10.50 give 35.50; with no
            // group the total stays 0.
            if (endorse._FEES != null && endorse._FEES.Length > 0)
            {
                foreach (_FEE fee in endorse._FEES[0]._FEE)
                {
                    dRecordingFees += Convert.ToDecimal(fee._Amount);
                }
            }
            else
                dRecordingFees = 0.00M;

            File image = null;
            eFileType eType = eFileType.Tiff;

            String sDocID = String.Empty;

            // Joins book, page and instrument: book "12", page "34" and instrument "5678" give
            // "12_34_5678".
            sDocID = String.Format("{0}_{1}_{2}", sBookNumber, sPageNumber, sInstrumentNumber);

            byteOriginal = d.EMBEDDED_DOCUMENT;

            // The whole embedded document becomes one Tiff File; eRecordServiceManagement later
            // splits it into pages with GetFramesAsPages.
            image = new File(byteOriginal, eType, sDocID);
            images.Add(image);

            endorsement = new RecordingEndorsement(iNumberOfPages, dDateReceived, sCountyRecorded, sStateRecorded, sInstrumentNumber,
                sBookType, sBookNumber, sPageNumber, dRecordingFees, images.ToArray(), sReceiptNumber, sClerkNumber, sBatchKey);
            endorsement.RawData = xml;

            // Endorsement is replaced only after every field has been read, so an exception above
            // leaves the previous value in place.
            Endorsement = endorsement;
        }

		/// <summary>
		/// Returns the part after the first colon, trimmed, so "STATUS: D" gives "D". A reply
		/// without a colon is returned whole, an exception yields its message, and a URL that is
		/// not Ready gives "NONE".
		/// </summary>
		String GetStatus(cErecord item)
		{
			String result = String.Empty;

			if(Ready)
			{
				try
				{
					using(eRecordPRIA proxy = new eRecordPRIA(EndPointUrl))
					{
                        proxy.Timeout = 300000;
						result = proxy.GetStatus(item.UserName, item.Password, Convert.ToInt64(item.TransactionID));
						string[] arrStatus = result.Split(":".ToCharArray());
						if (arrStatus.Length > 1)
							result = arrStatus[1].Trim();
					}
				}
				catch(Exception exMain)
				{
					result = exMain.Message;
				}
			}
			else
			{
				result = "NONE";
			}

			return result;
		}

        #endregion

        #region Helpers

        private Byte[] ToBase64(String xml)
		{
            // UTF-8 without a byte-order mark, so the bytes start directly with the XML.
            return new System.Text.UTF8Encoding(false).GetBytes(xml);
        }

        private String ConvertStatusCode(String s)
        {
            String result = "";

            switch (s)
            {
                case "N":
                    result = "PENDING";
                    break;
                case "A":
                    result = "ASSIGNED";
                    break;
                case "Q":
                    result = "IN IMAGE QUALITY";
                    break;
                case "I":
                    result = "IN IMAGE QUALITY";
                    break;
                case "C":
                    result = "COMPLETED";
                    break;
                case "E":
                    result = "ERROR";
                    break;
                case "D":
                    result = "DONE";
                    break;
            }

            return result;
        }

        private BatchEntries Deserialize(String xml)
        {
            BatchEntries batch = new BatchEntries();
            // The second argument is the default XML namespace, so the document's elements must be
            // in it to be read.
            XmlSerializer xSerializer = new XmlSerializer(batch.GetType(), "HartIC_eRecording_PRIA_in-schema");

            // Encodes as ASCII again; the StreamReader reads the same text back for ASCII input.
            Byte[] byteArray = System.Text.Encoding.ASCII.GetBytes(xml);

            using (MemoryStream stream = new MemoryStream(byteArray))
            {
                using (StreamReader x = new StreamReader(stream))
                {
                    batch = (BatchEntries)xSerializer.Deserialize(x);
                }
            }

            return batch;
        }

        #endregion
	}
}
