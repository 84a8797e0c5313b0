/*
 * Sends PRIA recording packages to a remote eRecord service through the svcErecord proxy at
 * EndPointUrl, and turns the packages it returns into a RecordingEndorsement. Submit parses the
 * item's PackageSubmitted XML and sends its root node with the item's credentials. It then writes
 * the transaction ID, or the service's error text, plus the status name back onto the item.
 * Retrieve uses that stored TransactionID to fetch the package. When the status is Completed, it
 * passes the node to CreateEndorsement, which reads attributes and embedded files into the
 * Endorsement property. Both calls do nothing and return false unless Ready is true, so Submit
 * must succeed before Retrieve has an ID to use.
 */
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Entities.External.Recording;
using OfficialRecording.Proxies.eRecord.Proxies.OnCore;
using eRecord.Pria;
using System;
using System.Xml;
using System.IO;
using System.Text;
using System.Xml.Serialization;
using System.Collections.Generic;

namespace Benchmark.Application.MainModule.eRecordManagement
{
    public class OnCore : IRecordDocument
    {
        private bool _prefixLegalDesc;

        #region "Constructor"
        public OnCore(string endpointUrl, bool prefixLegalDescription)
        {
            EndPointUrl = endpointUrl;
            PrefixLegalDescription = prefixLegalDescription;
        }
        #endregion

        /// <summary>
        /// Null until CreateEndorsement runs; each successful Retrieve replaces it.
        /// </summary>
        public RecordingEndorsement Endorsement{ get; set; }

        /// <summary>
        /// A URL of only spaces counts as not ready, because "  " trims to length 0.
        /// </summary>
        public bool Ready { get { return EndPointUrl != null && EndPointUrl.Trim().Length > 0; } }

        public string EndPointUrl { get; set; }

        public bool PrefixLegalDescription
        {
            set { _prefixLegalDesc = value; }
            get { return _prefixLegalDesc; }
        }

        /// <summary>
        /// Returns true whenever the proxy call finishes without throwing, even if no transaction
        /// ID came back and only errors were stored. Returns false when not Ready or when an
        /// exception is caught.
        /// </summary>
        public bool Submit(Benchmark.Domain.MainModule.Entities.cErecord item)
        {
            bool m_submitted = false;
            if (Ready)
            {
                XmlDocument xmlDoc = new XmlDocument();
                // If the package text does not parse, the exception is discarded and xmlDoc has no
                // children, so the node read below is null.
                try
                {
                    xmlDoc.LoadXml(item.PackageSubmitted);
                }
                catch (Exception) { }
                // The root node is passed by ref, so the service can hand back a different node.
                XmlNode xmlNode = xmlDoc.ChildNodes[0];
                int transactionID = 0;
                enTransactionStatus receiptStatus = 0;
                string errors = string.Empty;
                bool completelyBlocked = false;
                try
                {
                    using (svcErecord proxy = new OfficialRecording.Proxies.eRecord.Proxies.OnCore.svcErecord(this.EndPointUrl))
                    {
                        // 300000 ms is a five-minute call timeout.
                        proxy.Timeout = 300000;
                        proxy.Submit_PRIA_Package(ref xmlNode, item.UserName, item.Password, true, ref transactionID, ref completelyBlocked, ref receiptStatus, ref errors);
                    }
                    // A positive ID means the service accepted the package; otherwise its error
                    // text is kept on the item.
                    if (transactionID > 0)
                    {
                        item.TransactionID = transactionID;
                    }
                    else
                    {
                        item.Errors = errors;
                    }
                    // Enum.GetName returns null when receiptStatus matches no member of
                    // enTransactionStatus.
                    item.Status = Enum.GetName(typeof(enTransactionStatus), receiptStatus);
                    m_submitted = true;
                }
                catch (System.Net.WebException)
                {
                }
                catch (Exception ex)
                {
                    // Any non-web exception stores its full text, plus the status as it stood, and
                    // the method then returns false.
                    item.Errors = ex.ToString();
                    item.Status = Enum.GetName(typeof(enTransactionStatus), receiptStatus);
                }
            }
            else
                m_submitted = Ready;

            return m_submitted;
        }

        /// <summary>
        /// Needs item.TransactionID to hold a value; if it does not, .Value throws and the general
        /// catch records that on the item. Returns true only when an endorsement was built.
        /// </summary>
        public bool Retrieve(Benchmark.Domain.MainModule.Entities.cErecord item)
        {
            bool endorsementRetrieved = false;
            XmlNode xmlNode = null;
            string errors = string.Empty;
            enTransactionStatus package_trans_status = 0;
            bool completelyBlocked = false;
            if (Ready)
            {
                try
                {
                    using (svcErecord proxy = new OfficialRecording.Proxies.eRecord.Proxies.OnCore.svcErecord(this.EndPointUrl))
                    {
                        proxy.Timeout = 300000;
                        proxy.Get_PRIA_Package(item.UserName, item.Password, item.TransactionID.Value, ref xmlNode, ref completelyBlocked, ref package_trans_status, ref errors);
                    }
                    // Any status other than Completed, or a missing node, returns false and leaves
                    // the item and Endorsement untouched.
                    if (package_trans_status == enTransactionStatus.Completed && xmlNode != null)
                    {
                        CreateEndorsement(xmlNode, xmlNode.OuterXml);
                        endorsementRetrieved = true;
                    }
                }
                catch (System.Net.WebException)
                {
                }
                catch (Exception ex)
                {
                    item.Errors = ex.ToString();
                    item.Status = Enum.GetName(typeof(enTransactionStatus), package_trans_status);
                }
            }
            else
            {
                endorsementRetrieved = Ready;
            }

            return endorsementRetrieved;
        }

        /// <summary>
        /// Expects the package node's children in a fixed layout. The first child is the document
        /// family holding the endorsement and files, the second-to-last holds the submission and
        /// the last holds the return receipt. With four children, these are indexes 0, 2 and 3. A
        /// missing attribute throws instead of yielding an empty value.
        /// </summary>
        public void CreateEndorsement(object package, string xml)
        {
            XmlNode packageXmlNode = (XmlNode) package;
            XmlNode packageXmlNode_Family = null;
            packageXmlNode_Family = packageXmlNode.ChildNodes[0];

            XmlNode submissionXmlNode = packageXmlNode.ChildNodes.Item(packageXmlNode.ChildNodes.Count - 2);
            XmlNode returnReceiptNode = packageXmlNode.ChildNodes[packageXmlNode.ChildNodes.Count - 1];
            // Uses the first recording endorsement of the first PRIA document in the deserialized
            // family.
            var endorsement = ToClass_Version_1_2(packageXmlNode_Family.OuterXml).PRIA_DOCUMENT[0].RECORDING_ENDORSEMENT[0];

            int _numberOfPages = 0;
            DateTime _recordedDate = default(DateTime);
            string _recordedCounty = string.Empty;
            string _recordedState = string.Empty;
            string _number = string.Empty;
            string _volumeType = string.Empty;
            string _volume = string.Empty;
            string _volumePage = string.Empty;
            string _paymentType = string.Empty;
            string _clerkTransactionID = string.Empty;
            string _receiptNumber = string.Empty;
            decimal _feeTotal = 0;
            List<Benchmark.Domain.MainModule.Entities.External.Recording.File> _files = new List<Benchmark.Domain.MainModule.Entities.External.Recording.File>();

            _numberOfPages = Convert.ToInt32(endorsement._NumberOfPages);
            // Date and time are joined with a space and parsed with the current culture.
            _recordedDate = Convert.ToDateTime(string.Format("{0} {1}", endorsement._RecordedDate, endorsement._RecordedTime));
            _recordedCounty = endorsement._RecordedCounty;
            _recordedState = endorsement._RecordedState;
            _number = endorsement._Number;
            _volumeType = endorsement._VolumeType;
            _volume = endorsement._Volume;
            if (endorsement._VOLUME_PAGE == null) // Since we are not checking the validity of the document against the schema, volume pages are coming inside submission schema
            {
                // Falls back to scanning the raw XML text for the first _VOLUME_PAGE _Number
                // attribute; if it is absent, the volume page stays empty.
                var _indexStart = xml.IndexOf("_VOLUME_PAGE _Number=");
                if (_indexStart >= 0)
                {
                    // Takes the text from the attribute name up to the next "/>" and strips the
                    // name, quotes and spaces. For example, `_VOLUME_PAGE _Number="12" />` gives
                    // "12". A "/>" must follow, or Substring throws.
                    var _indexEnd = xml.IndexOf("/>", _indexStart);
                    _volumePage = xml.Substring(_indexStart, _indexEnd - _indexStart).Replace("_VOLUME_PAGE _Number=", "").Replace("\"", "").Replace(" ", "");
                }
            }
            else
            {
                _volumePage = endorsement._VOLUME_PAGE[0]._Number;
            }
            _paymentType = submissionXmlNode.Attributes["PaymentType"].InnerText;
            _clerkTransactionID = returnReceiptNode.Attributes["_ClerksTransactionID"].InnerText;
            _receiptNumber = returnReceiptNode.Attributes["_ClerksReceiptNumber"].InnerText;
            // Parsed with the current culture, like the recorded date.
            _feeTotal = Convert.ToDecimal(returnReceiptNode.Attributes["_TotalFees"].InnerText);

            // Files are the children of the family node's first child named embedded_file, with
            // the name compared ignoring case.
            XmlNode familyUploadNode = packageXmlNode.ChildNodes[0].ChildNodes[0];
            Benchmark.Domain.MainModule.Entities.External.Recording.File _file = null;
            eFileType _type = 0;
            string _fileName = string.Empty;
            string _extension = string.Empty;
            for (int i = 0; i <= familyUploadNode.ChildNodes.Count - 1; i++)
            {
                if (string.Compare(familyUploadNode.ChildNodes[i].Name, "embedded_file", true) == 0) // Find files nodes
                {
                    XmlNode embedded_file_Node = familyUploadNode.ChildNodes[i];
                    _type = eRecordServiceManagement.MIMEStringToFileType(embedded_file_Node.Attributes["_MIMEType"].InnerText);
                    _extension = eRecordServiceManagement.eFileTypeToFileExtension(_type);
                    _fileName = embedded_file_Node.Attributes["_Name"].InnerText;
                    // The file bytes are the base64 text of the embedded_file node's first child.
                    _file = new Benchmark.Domain.MainModule.Entities.External.Recording.File(Convert.FromBase64String(embedded_file_Node.ChildNodes[0].InnerText), _type, _fileName);
                    _files.Add(_file);
                }
            }
            Endorsement = new RecordingEndorsement(_numberOfPages, _recordedDate, _recordedCounty, _recordedState, _number, _volumeType, _volume, _volumePage, _feeTotal, _files.ToArray(), _paymentType, _clerkTransactionID, _receiptNumber);
            // RawData keeps the xml argument exactly as the caller passed it.
            Endorsement.RawData = xml;
        }

        private eRecord.Pria.DOCUMENT_RECORDATION ToClass_Version_1_2(string xml)
        {
            eRecord.Pria.DOCUMENT_RECORDATION ret = new eRecord.Pria.DOCUMENT_RECORDATION();
            // The serializer is given the namespace in the second argument as its default, so
            // family XML in another namespace will not deserialize.
            XmlSerializer ser = new XmlSerializer(ret.GetType(), "http://pria.org");
            // ASCII encoding turns any non-ASCII character into '?' before the XML is parsed.
            using (var stream = new MemoryStream(Encoding.ASCII.GetBytes(xml)))
            using (StreamReader reader = new StreamReader(stream))
            {
                ret = (eRecord.Pria.DOCUMENT_RECORDATION)ser.Deserialize(reader);
            }
            return ret;
        }

    }
}
