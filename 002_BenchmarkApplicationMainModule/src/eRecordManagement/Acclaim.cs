/*
 * Sends PRIA packages to a remote eRecording web service and fetches recorded packages back. It
 * turns each XML reply into a status, error text, a transaction ID and, for retrieved packages, a
 * RecordingEndorsement with its embedded files. Submit and Retrieve each build a request from the
 * cErecord's credentials and point a service client at EndPointUrl. They then parse the reply
 * twice: once as a whole response group, and once for just the PRIA_RESPONSE element, which
 * replaces the group's RESPONSE_DATA. Results are written back onto the cErecord passed in, and
 * Retrieve hands the parsed reply and raw XML to CreateEndorsement, which stores its result in
 * Endorsement.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Serialization;

using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Entities.External;
using Benchmark.Domain.MainModule.Entities.External.Recording;

using OfficialRecording.Proxies.eRecord.Proxies.Acclaim;

using File = Benchmark.Domain.MainModule.Entities.External.Recording.File;

namespace Benchmark.Application.MainModule.eRecordManagement
{
    public class Acclaim : IRecordDocument
    {

        /// <summary>
        /// Both values are stored as given; no check is made here, so an empty URL shows up only
        /// through Ready.
        /// </summary>
        public Acclaim(string endpointUrl, bool prefixLegalDescription)
        {
            this.EndPointUrl = endpointUrl;
            this.PrefixLegalDescription = prefixLegalDescription;
        }

        private bool _prefixLegalDesc;

        #region IRecordDocument Implementation

        public RecordingEndorsement Endorsement { get; set; }

        /// <summary>
        /// True only when EndPointUrl holds at least one non-whitespace character, so null, "" and
        /// "   " all give false.
        /// </summary>
        public bool Ready
        {
            get
            {
                return !string.IsNullOrEmpty(EndPointUrl) && !string.IsNullOrWhiteSpace(EndPointUrl);
            }
        }

        public string EndPointUrl { get; set; }

        public bool PrefixLegalDescription
        {
            get { return _prefixLegalDesc; }
            set { _prefixLegalDesc = value; }
        }


        /// <summary>
        /// Returns true only when, after the reply is applied, item.TransactionID has a value and
        /// item.Status is non-empty. Because a nullable int's ToString gives "" when it has no
        /// value, a reply without a PackageID identifier or without a status description yields
        /// false.
        /// </summary>
        public bool Submit(cErecord item)
        {
            //make the call
            SubmitPackageRequest request = new SubmitPackageRequest
            {
                AgentKey = item.UserName,
                AgentPassword = item.Password,
                PriaVersion = "Pria24",
                PriaPackage = item.PackageSubmitted
            };

            SubmitPackageResponse response = null;
            // The client is disposed right after the call, and its endpoint address is replaced
            // with EndPointUrl before the request goes out.
            using (IeRecordServiceClient eRecord = new IeRecordServiceClient())
            {
                eRecord.Endpoint.Address = new System.ServiceModel.EndpointAddress(EndPointUrl);

                response = eRecord.SubmitPriaPackage(request);
            }

            System.Xml.Serialization.XmlSerializer xmlSer = null;

            // The result starts as an empty object, so if deserialization throws, the empty catch
            // leaves this default in place and the code below reads its members.
            eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type result = new eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type();
            xmlSer = new System.Xml.Serialization.XmlSerializer(result.GetType());

            // The reply string is turned into ASCII bytes and read back through a StreamReader for
            // the serializer.
            using (MemoryStream reader = new MemoryStream(System.Text.Encoding.ASCII.GetBytes(response.PriaPackage)))
            {
                using (StreamReader sr = new StreamReader(reader))
                {
                    try
                    {
                        result = (eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type)xmlSer.Deserialize(sr);
                    }
                    catch (Exception)
                    {
                    }
                }
            }

            // Second pass: the first PRIA_RESPONSE element is cut out as its own XML text and
            // deserialized alone, and its data then replaces RESPONSE_DATA from the first pass.
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(response.PriaPackage);
            string str = doc.GetElementsByTagName("PRIA_RESPONSE").Item(0).OuterXml;

            eRecord.Pria242.Response.PRIA_RESPONSE_Type resData = new eRecord.Pria242.Response.PRIA_RESPONSE_Type();
            // The XmlRootAttribute lets the serializer accept a document whose root element is
            // PRIA_RESPONSE for this type.
            XmlSerializer xmlSer2 = new XmlSerializer(resData.GetType(), new XmlRootAttribute("PRIA_RESPONSE"));
            using (MemoryStream reader = new MemoryStream(Encoding.ASCII.GetBytes(str)))
            {
                using (StreamReader sr = new StreamReader(reader))
                {
                    try
                    {
                        resData = (eRecord.Pria242.Response.PRIA_RESPONSE_Type)xmlSer2.Deserialize(sr);
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            result.RESPONSE.RESPONSE_DATA = resData;

            xmlSer = null;
            xmlSer2 = null;

            // Only the first STATUS entry is read; any further entries are ignored.
            if (result.RESPONSE.STATUS.Length > 0)
            {
                var status = result.RESPONSE.STATUS[0];
                if (status.RECORDING_ERROR != null && status.RECORDING_ERROR.Length > 0)
                {
                    // Submit reports only the first recording error, while Retrieve writes out
                    // every error.
                    var error = status.RECORDING_ERROR[0];

                    StringBuilder sb = new StringBuilder();
                    sb.AppendLine("Error Type: " + error._Type.ToString() + ", " + error._TypeOtherDescription);

                    // The severity line is added only when the Specified flag says the optional
                    // severity attribute was present in the reply.
                    if (error._SeverityTypeSpecified)
                    {
                        sb.AppendLine(string.Format("Error Severity: {0}, {1}", error._SeverityType.ToString(), error._SeverityTypeOtherDescription));
                    }
                    sb.AppendLine("XPath: " + error.ErrorXPath);
                    item.Errors = sb.ToString();
                }
                // item.Status is left unchanged when the reply's description is null or empty.
                if (status._Description != null && !string.IsNullOrEmpty(status._Description))
                {
                    item.Status = status._Description;
                }
            }

            if (result.RESPONSE.RESPONSE_DATA != null)
            {
                var ident = result.RESPONSE.RESPONSE_DATA.RECORDING_TRANSACTION_IDENTIFIER;
                // Only an identifier of type PackageID is stored. Its text is parsed as an int,
                // e.g. "1042" becomes 1042, and non-numeric text throws a FormatException.
                if (ident._Type == eRecord.Pria242.Response.PRIA_RecordingTransactionIdentifierType_Enumerated.PackageID)
                {
                    item.TransactionID = Convert.ToInt32(ident._Value);
                }
            }

            if (!string.IsNullOrEmpty(item.TransactionID.ToString()) && !string.IsNullOrEmpty(item.Status))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Fetches a package by item.TransactionID, which must hold a value because .Value is read.
        /// It applies status, errors and identifier the same way Submit does. It returns true and
        /// fills Endorsement when the reply's package contains PRIA documents.
        /// </summary>
        public bool Retrieve(cErecord item)
        {
            //populate RecordingEndorsement

            bool endorsementPopulated = false;
            GetPackageRequest request = new GetPackageRequest
            {
                AgentKey = item.UserName,
                AgentPassword = item.Password,
                PriaVersion = "Pria24",
                TransactionId = item.TransactionID.Value
            };
            GetPackageResponse response = null;

            using (IeRecordServiceClient eRecord = new IeRecordServiceClient())
            {
                eRecord.Endpoint.Address = new System.ServiceModel.EndpointAddress(EndPointUrl);
                response = eRecord.GetPriaPackage(request);
            }
            System.Xml.Serialization.XmlSerializer xmlSer = null;

            eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type result = new eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type();
            xmlSer = new System.Xml.Serialization.XmlSerializer(result.GetType());

            using (MemoryStream reader = new MemoryStream(System.Text.Encoding.ASCII.GetBytes(response.PriaPackage)))
            {
                using (StreamReader sr = new StreamReader(reader))
                {
                    try
                    {
                        result = (eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type)xmlSer.Deserialize(sr);
                    }
                    catch (Exception)
                    {
                    }
                }
            }

            XmlDocument doc = new XmlDocument();
            doc.LoadXml(response.PriaPackage);
            string str = doc.GetElementsByTagName("PRIA_RESPONSE").Item(0).OuterXml;

            eRecord.Pria242.Response.PRIA_RESPONSE_Type resData = new eRecord.Pria242.Response.PRIA_RESPONSE_Type();
            XmlSerializer xmlSer2 = new XmlSerializer(resData.GetType(), new XmlRootAttribute("PRIA_RESPONSE"));
            using (MemoryStream reader = new MemoryStream(Encoding.ASCII.GetBytes(str)))
            {
                using (StreamReader sr = new StreamReader(reader))
                {
                    try
                    {
                        resData = (eRecord.Pria242.Response.PRIA_RESPONSE_Type)xmlSer2.Deserialize(sr);
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            result.RESPONSE.RESPONSE_DATA = resData;

            xmlSer = null;
            xmlSer2 = null;

            if (result.RESPONSE.STATUS.Length > 0)
            {
                var status = result.RESPONSE.STATUS[0];
                if (status.RECORDING_ERROR != null && status.RECORDING_ERROR.Length > 0)
                {
                    StringBuilder sb = new StringBuilder();
                    // Each error becomes a block of type, description, optional severity and XPath
                    // lines, followed by a blank line that separates it from the next error.
                    foreach (var error in status.RECORDING_ERROR)
                    {
                        sb.AppendLine("Error Type: " + error._Type.ToString() + ", " + error._TypeOtherDescription);
                        sb.AppendLine("Error Description: " + error._Description.ToString());

                        if (error._SeverityTypeSpecified)
                        {
                            sb.AppendLine(string.Format("Error Severity: {0}, {1}", error._SeverityType.ToString(), error._SeverityTypeOtherDescription));
                        }
                        sb.AppendLine("XPath: " + error.ErrorXPath);
                        sb.AppendLine("");
                    }
                    item.Errors = sb.ToString();
                }
                if (status._Description != null && !string.IsNullOrEmpty(status._Description))
                {
                    item.Status = status._Description;
                }
            }

            if (result.RESPONSE.RESPONSE_DATA != null)
            {
                var ident = result.RESPONSE.RESPONSE_DATA.RECORDING_TRANSACTION_IDENTIFIER;
                if (ident._Type == eRecord.Pria242.Response.PRIA_RecordingTransactionIdentifierType_Enumerated.PackageID)
                {
                    item.TransactionID = Convert.ToInt32(ident._Value);
                }
            }

            // The parsed result and the raw reply text are both passed on, because
            // CreateEndorsement reads fields from the object and scans the raw XML for page
            // numbers and embedded files.
            if (result.RESPONSE.RESPONSE_DATA.PACKAGE.PRIA_DOCUMENT != null)
            {
                endorsementPopulated = true;
                CreateEndorsement(result, response.PriaPackage);
            }
            else
            {
                endorsementPopulated = false;
            }      

            return endorsementPopulated;
        }

        /// <summary>
        /// The package argument must be a PRIA_RESPONSE_GROUP_Type; only the first PRIA_DOCUMENT's
        /// recording endorsement supplies the scalar fields. The xml argument is the raw reply
        /// text.
        /// </summary>
        public void CreateEndorsement(object package, string xml)
        {

            RecordingEndorsement endorsement = null;

            eRecord.Pria242.PRIA_RECORDING_ENDORSEMENT_Type recordingEndorsement = ((eRecord.Pria242.Response.PRIA_RESPONSE_GROUP_Type)package).RESPONSE.RESPONSE_DATA.PACKAGE.PRIA_DOCUMENT[0].RECORDING_ENDORSEMENT;


            int pagecount = 0;
            DateTime recordeddatetime = new DateTime();
            string recordedcounty = string.Empty;
            string recordedstate = string.Empty;
            string instrumentnumber = string.Empty;
            string volumetype = string.Empty;
            string volume = string.Empty;
            string pagenumber = string.Empty;
            decimal blank;

            List<File> files = new List<File>();
            string finalobj = string.Empty;
            string fipscode = string.Empty;
            string brexlisttype = string.Empty;

            #region Convert String To "Other"

            pagecount = Convert.ToInt32(recordingEndorsement._PagesCount);
            recordeddatetime = Convert.ToDateTime(recordingEndorsement._RecordedDateTime);
            recordedcounty = recordingEndorsement._RecordedCounty;
            recordedstate = recordingEndorsement._RecordedState;
            instrumentnumber = recordingEndorsement._InstrumentNumberIdentifier;
            volumetype = recordingEndorsement._VolumeType.ToString();
            volume = recordingEndorsement._Volume; 
            // When the serializer produced no _VOLUME_PAGE, the page number is taken from the raw
            // text. The code reads from the first "_VOLUME_PAGE _Number=" to the next "/>", then
            // strips the prefix, quotes and spaces. For example, '_VOLUME_PAGE _Number="125" '
            // becomes "125". If the marker is absent, IndexOf returns -1 and the second IndexOf
            // throws ArgumentOutOfRangeException.
            if (recordingEndorsement._VOLUME_PAGE == null)
            {
                int a = xml.IndexOf("_VOLUME_PAGE _Number=");
                int b = xml.IndexOf("/>", a);
                pagenumber = xml.Substring(a, (b - a))
                    .Replace("_VOLUME_PAGE _Number=", "")
                    .Replace("\"", "")
                    .Replace(" ", "");
            }
            else { pagenumber = recordingEndorsement._VOLUME_PAGE[0]._NumberIdentifier; }
            // These fields are not read from the reply; fixed values are passed to the
            // RecordingEndorsement constructor instead.
            finalobj = "";
            fipscode = "0";
            brexlisttype = "0";
            blank = 00;

            #endregion

            #region GetBinaryFiles

            XmlDocument document = new XmlDocument();
            document.LoadXml(xml);
            File file = null;
            eFileType type = new eFileType();
            string name = string.Empty;
            string ext = string.Empty;
            // Every PRIA_DOCUMENT element in the raw XML is scanned, not only the first. Direct
            // children are matched case-insensitively against "embedded_file", so "EMBEDDED_FILE"
            // also counts.
            foreach (XmlNode itm in document.GetElementsByTagName("PRIA_DOCUMENT"))
            {
                for (int curChild = 0; curChild <= itm.ChildNodes.Count - 1; curChild++)
                {
                    if (string.Compare(itm.ChildNodes[curChild].Name, "embedded_file", true) == 0)
                    {
                        XmlNode node = itm.ChildNodes[curChild];
                        // The MIMEType and EmbeddedFileName attributes are read directly, so a
                        // node missing either one throws a NullReferenceException.
                        type = eRecordServiceManagement.MIMEStringToFileType(node.Attributes["MIMEType"].InnerText);
                        ext = eRecordServiceManagement.eFileTypeToFileExtension(type);
                        name = node.Attributes["EmbeddedFileName"].InnerText;
                        // The first child's text is decoded from Base64 into the file bytes; text
                        // that is not valid Base64 throws a FormatException.
                        file = new File(Convert.FromBase64String(node.ChildNodes[0].InnerText), type, name);
                        files.Add(file);
                    }
                }
            }

            #endregion

            endorsement = new RecordingEndorsement(
                        pagecount, recordeddatetime, recordedcounty, recordedstate, instrumentnumber, volumetype,
                        volume, pagenumber, blank, files.ToArray(), finalobj, fipscode, brexlisttype);
            // The full raw reply is kept on the endorsement alongside the parsed fields.
            endorsement.RawData = xml;
            // Replaces any endorsement stored by an earlier Retrieve on this instance.
            Endorsement = endorsement;
        }
    }
}
        #endregion
