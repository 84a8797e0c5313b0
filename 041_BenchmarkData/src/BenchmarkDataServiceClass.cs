/*
 * Turns typed data-access calls into one generic remote operation, sent over a WCF basic HTTP
 * channel. Each operation method builds a fresh channel from the stored endpoint. It then fills a
 * DataLayerOperationInfo with a remote class name, a method name, the current user as JSON and the
 * arguments in positional order, and calls PerformDatalayerOperation. Methods that return a value
 * turn the reply into text with ToString(), write that text into a memory stream and read it back
 * with an XmlSerializer for the declared return type. Methods without a return value ignore the
 * reply. The only shared state is the endpoint and user given to the constructor; InitConnection
 * changes the endpoint for every call made after it.
 */
using System;
using System.IO;
using System.Xml.Serialization;
using System.Net;
using Benchmark.Core;

namespace Benchmark.Data
{
    /// <summary>
    /// One object serves this whole group of data-service interfaces. Every operation method shown
    /// follows the same steps: build a channel, fill a request, call, and for returning methods
    /// decode the reply. A new operation therefore takes that shape with a different remote class
    /// name, method name, argument order and decoded type. The class keeps no channel between
    /// calls, so each call stands alone and an earlier call leaves no connection state behind.
    /// </summary>
    public class BenchmarkDataServiceClass : IdalCaseDataService, IdalCaseDocketDataService, IdalCaseFileRequestDataService, IdalCaseListDataService, IdalCountyBranchDataService, IdalCourtEventDataService, IdalCourtTypeDataService, IdalDocumentDataService, IdalDocumentTemplateDataService, IdalEFileDataService, IdalInCourtDataService, IdalJailDataService, IdalJudgeTodayDataService,
          IdalJudicialTaskDataService, IdalLinkDataService, IdalLogDataService, IdalNitrousDataService, IdalNotesDataService, IdalPackageDataService, IdalPartyDataService, IdalProcessorQueueDataService, IdalQueryDataService, IdalRecentActivityDataService, IdalReportDataService, IdalReviewCaseDataService, IdalSearchDataService, IdalUserDataService, IdalSettingsDataService
    {
        /// <summary>
        /// Stored as given and serialized to JSON again in every request rather than once here, so
        /// each request carries this object's state at the moment of that call.
        /// </summary>
        private IUser _user;
        /// <summary>
        /// Set by the constructor and by InitConnection and read by each operation when it builds
        /// its channel. Nothing checks the value here, so a bad address only surfaces on the first
        /// operation call; a null value makes the ToLower call in GetBenchmarkDataServiceClient
        /// throw NullReferenceException.
        /// </summary>
        private string _endPoint = string.Empty;


        /// <summary>
        /// Only stores the two values and opens no channel, so an unreachable or malformed endpoint
        /// is not detected until the first operation method runs.
        /// </summary>
        public BenchmarkDataServiceClass(string endPoint, IUser user)
        {
            _user = user;
            _endPoint = endPoint;
        }

        /// <summary>
        /// Replaces the endpoint for every later operation. Each call reads _endPoint once, when it
        /// builds its channel, so a call that has already built its channel keeps the old address.
        /// There is no locking, so callers on other threads may see either value.
        /// </summary>
        public void InitConnection(string endPoint)
        {
            _endPoint = endPoint;
        }

        /// <summary>
        /// Builds a new typed proxy for each call from a binding configured here, with nothing
        /// cached between calls. The channel is not opened explicitly; WCF opens it when the first
        /// operation is invoked on it, which is the PerformDatalayerOperation call in each method
        /// below.
        /// </summary>
        private IDataService GetBenchmarkDataServiceClient(string endPoint)
        {
            #region object

            // BasicHttpBinding carries SOAP messages over HTTP. Its default security mode is None,
            // which is what plain http addresses keep.
            System.ServiceModel.BasicHttpBinding binding = new System.ServiceModel.BasicHttpBinding();

            if (endPoint.ToLower().StartsWith("https"))
            {
                // Transport mode runs the HTTP exchange over TLS. WCF rejects an https address on
                // an unsecured binding and an http address on a Transport binding, so the mode has
                // to follow the scheme as it does here.
                binding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport;
            }

            // TimeSpan(0, 5, 0) is 0 hours, 5 minutes, 0 seconds, and all four timeouts get it. A
            // remote operation whose reply takes longer than five minutes makes the call throw a
            // TimeoutException on the client side.
            binding.CloseTimeout = new TimeSpan(0, 5, 0);
            binding.OpenTimeout = new TimeSpan(0, 5, 0);
            binding.ReceiveTimeout = new TimeSpan(0, 5, 0);
            binding.SendTimeout = new TimeSpan(0, 5, 0);
            // The three size limits are each 100,000,000 bytes, roughly 95 MiB, so large replies
            // are accepted. While the binding uses buffered transfer, WCF requires MaxBufferSize
            // to equal MaxReceivedMessageSize, so change these two together.
            binding.MaxBufferPoolSize = 100000000;
            binding.MaxBufferSize = 100000000;
            binding.MaxReceivedMessageSize = 100000000;
            // The reader quotas bound the XML reader WCF uses for incoming messages. Each is
            // raised to the same 100,000,000 figure, so array length, bytes per read, nesting
            // depth, name table size and string length in a reply are all allowed up to that
            // number.
            binding.ReaderQuotas.MaxArrayLength = 100000000;
            binding.ReaderQuotas.MaxBytesPerRead = 100000000;
            binding.ReaderQuotas.MaxDepth = 100000000;
            binding.ReaderQuotas.MaxNameTableCharCount = 100000000;
            binding.ReaderQuotas.MaxStringContentLength = 100000000;

            // CreateChannel sets up a factory for this binding and address on every call and
            // returns a proxy that implements IDataService directly. A string that is not a valid
            // absolute URI makes the EndpointAddress constructor throw here, before any request is
            // sent.
            return System.ServiceModel.ChannelFactory<IDataService>.CreateChannel(binding, new System.ServiceModel.EndpointAddress(endPoint));
            #endregion
        }

        /// <summary>
        /// Returns a WebProxy with no address set, so the object carries only credentials: the
        /// default network credentials of the account the process runs under.
        /// </summary>
        private WebProxy GetWebProxy()
        {
            #region Proxy
            WebProxy myProxy = new WebProxy();
            myProxy.Credentials = CredentialCache.DefaultCredentials;
            // Setting UseDefaultCredentials to true also assigns
            // CredentialCache.DefaultCredentials to Credentials, so the two lines leave the proxy
            // in the same state.
            myProxy.UseDefaultCredentials = true;
            return myProxy;
            #endregion
        }

        /// <summary>
        /// Sends one id to the dalCase remote class and returns the int the service sends back. The
        /// sequence in this method is the template that every returning method below repeats: build
        /// channel, fill request, call, decode.
        /// </summary>
        public int DeletePartyDocumentImportanceLink(int partyDocumentImportanceLinkId)
        {
            #region int
            // A new channel is built from the current _endPoint for this call alone, so nothing
            // from an earlier call, including a failed one, carries over.
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            // DataLayerOperationInfo is the single request shape for every operation. ClassName
            // and Method name the remote target as plain strings, so nothing checks them at
            // compile time.
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCase";
            di.Method = "DeletePartyDocumentImportanceLink";
            // The user travels as a JSON string produced by Json.NET, not as a typed object, so
            // the properties of the IUser implementation decide what the request contains.
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            // Arguments are boxed into a List<object> and then copied into an array. Their
            // position in Parameters is their Add order; here there is one element, the id.
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyDocumentImportanceLinkId);
            di.Parameters = paramList.ToArray();
            // The reply object is turned into text with ToString(). For the decode below to
            // succeed, that text has to be an XML document for int, for example <int>42</int>. A
            // null reply throws NullReferenceException at the ToString call.
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            // XmlSerializer for int expects a root element named int. A different root,
            // non-numeric content or a value outside the int range, such as 3000000000, makes
            // Deserialize throw InvalidOperationException.
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            // Deserialize is handed a Stream, so the text is first encoded into memory.
            // StreamWriter's default encoding is UTF-8 without a byte order mark, which the XML
            // reader reads correctly.
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    // Flush pushes the characters buffered by the writer into the memory stream;
                    // without it the stream could still be empty when it is read.
                    streamWriter.Flush();
                    // Writing left the position at the end of the stream. Without rewinding, the
                    // reader would find no root element and throw.
                    memoryStream.Position = 0;
                    // Decoding happens inside the writer's using block because disposing the
                    // writer also disposes the memory stream. Reading after the inner block had
                    // ended would throw ObjectDisposedException.
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the link object first and partyId second. The returned PartyDocumentImportanceLink
        /// is a separate instance decoded from the reply XML, so the argument object is left
        /// unchanged and callers must read the return value.
        /// </summary>
        public PartyDocumentImportanceLink UpdatePartyDocumentImportanceLink(PartyDocumentImportanceLink link, int partyId)
        {
            #region PartyDocumentImportanceLink
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCase";
            di.Method = "UpdatePartyDocumentImportanceLink";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(link);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            PartyDocumentImportanceLink results;
            // For a class type, the serializer expects a root element named after the class unless
            // XML attributes on that class rename it, for example
            // <PartyDocumentImportanceLink>…</PartyDocumentImportanceLink>. A reply with any other
            // root fails to decode.
            XmlSerializer di_serializer = new XmlSerializer(typeof(PartyDocumentImportanceLink));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (PartyDocumentImportanceLink)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one CaseDocumentService to dalCaseDocket and decodes a CaseDocumentService reply.
        /// The item passed in is not changed locally, so any value the insert produces is visible
        /// only on the returned object.
        /// </summary>
        public CaseDocumentService InsertCaseDocumentService(CaseDocumentService item)
        {
            #region CaseDocumentService
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCaseDocket";
            di.Method = "InsertCaseDocumentService";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(item);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            CaseDocumentService results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(CaseDocumentService));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (CaseDocumentService)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Same request and decode path as InsertCaseDocumentService; only the Method string
        /// differs, so exchanging the two strings would silently call the other remote operation.
        /// </summary>
        public CaseDocumentService UpdateCaseDocumentService(CaseDocumentService item)
        {
            #region CaseDocumentService
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCaseDocket";
            di.Method = "UpdateCaseDocumentService";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(item);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            CaseDocumentService results;
            // The serializer for CaseDocumentService is built anew on every call, like every
            // serializer in this class.
            XmlSerializer di_serializer = new XmlSerializer(typeof(CaseDocumentService));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (CaseDocumentService)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends a CaseEmailDocument to dalCaseDocket and returns a new CaseEmailDocument decoded
        /// from the reply; the argument object is not updated.
        /// </summary>
        public CaseEmailDocument UpdateCaseEmailDocument(CaseEmailDocument item)
        {
            #region CaseEmailDocument
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCaseDocket";
            di.Method = "UpdateCaseEmailDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(item);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            CaseEmailDocument results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(CaseEmailDocument));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (CaseEmailDocument)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends four values in the order caseDocketID, email, requestorPartyID, ipAddress and
        /// reads no reply, so only an exception from the channel tells the caller that the call
        /// failed.
        /// </summary>
        public void ViewOnRequest(int caseDocketID, string email, int requestorPartyID, string ipAddress)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCaseDocket";
            di.Method = "ViewOnRequest";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseDocketID);
            paramList.Add(email);
            paramList.Add(requestorPartyID);
            paramList.Add(ipAddress);
            di.Parameters = paramList.ToArray();
            // The reply is discarded here, unlike in the returning methods. There is no ToString
            // call, so a null reply causes no error.
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends storageItemID, requestToPartyID and errMsg, in that order, to dalCaseFileRequest.
        /// errMsg is passed as an ordinary input value, and a string argument cannot be reassigned
        /// by the callee, so the caller's variable is unchanged after the call.
        /// </summary>
        public bool DeleteRequest(int storageItemID, int requestToPartyID, string errMsg)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCaseFileRequest";
            di.Method = "DeleteRequest";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(storageItemID);
            paramList.Add(requestToPartyID);
            paramList.Add(errMsg);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            // XmlSerializer names the root element for bool boolean, so the reply must look like
            // <boolean>true</boolean>. The content may be true, false, 1 or 0, as XML Schema
            // allows; anything else throws InvalidOperationException.
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Eight values go out in the order shown. requestPriority is boxed as a short and
        /// loosePapers as a bool, so Parameters keeps their exact types rather than widening them
        /// to int.
        /// </summary>
        public bool SubmitRequest(int storageItemID, int requestMadeByPartyID, int requestToPartyID, string requestToLocation, short requestPriority, bool loosePapers, string notes, string errMsg)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCaseFileRequest";
            di.Method = "SubmitRequest";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(storageItemID);
            paramList.Add(requestMadeByPartyID);
            paramList.Add(requestToPartyID);
            paramList.Add(requestToLocation);
            paramList.Add(requestPriority);
            paramList.Add(loosePapers);
            paramList.Add(notes);
            paramList.Add(errMsg);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    // true or false comes straight from the decoded reply, with no local check of
                    // what the service did.
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the case event id followed by two strings to dalCourtEvent. appearanceDuration
        /// travels as text, so no numeric or time parsing happens on this side.
        /// </summary>
        public void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "UpdateCaseEventAppearance";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseeventid);
            paramList.Add(appearanceReason);
            paramList.Add(appearanceDuration);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends caseeventid, eventid and remark in that order. Both ids are plain ints, and
        /// nothing here checks that they belong together.
        /// </summary>
        public void UpdateCaseEventRemark(int caseeventid, int eventid, string remark)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "UpdateCaseEventRemark";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseeventid);
            paramList.Add(eventid);
            paramList.Add(remark);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the event id, the complete flag and partyId. The bool is boxed as-is, so false is
        /// sent as a value rather than omitted.
        /// </summary>
        public void UpdateCaseEventStatus(int caseEventId, bool complete, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "UpdateCaseEventStatus";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseEventId);
            paramList.Add(complete);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the CourtCalendarEvent object followed by judgeId and partyId. The event object is
        /// not read or changed here, and no updated copy comes back because the reply is discarded.
        /// </summary>
        public void UpdateCourtEvent(CourtCalendarEvent courtEvent, int judgeId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "UpdateCourtEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(courtEvent);
            paramList.Add(judgeId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Several case events are passed as one string rather than a collection. Splitting that
        /// string does not happen in this class, so callers must build it in the form the remote
        /// method reads.
        /// </summary>
        public void ChangeCourtResultForCases(string caseEventIds, string courtResult, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "ChangeCourtResultForCases";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseEventIds);
            paramList.Add(courtResult);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends a string of case ids, an event id and partyId, and decodes the reply as
        /// CaseEventResults, which expects a root element named after that class.
        /// </summary>
        public CaseEventResults AddCaseToCourtEvent(string caseIds, int eventId, int partyId)
        {
            #region CaseEventResults
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "AddCaseToCourtEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseIds);
            paramList.Add(eventId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            CaseEventResults results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(CaseEventResults));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (CaseEventResults)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the case-event id string and partyId and ignores the reply. The format of the id
        /// string is the same concern as in ChangeCourtResultForCases.
        /// </summary>
        public void RemoveCasesFromCourtDocket(string caseEventIds, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "RemoveCasesFromCourtDocket";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseEventIds);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends webroleid and currentPartyId to dalCourtEvent and discards the reply.
        /// </summary>
        public void AddCalendarEditorParty(int webroleid, int currentPartyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "AddCalendarEditorParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(webroleid);
            paramList.Add(currentPartyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends partyid, the queue flag, an eventTypes string and currentpartyid in that order.
        /// eventTypes is passed through untouched as one string.
        /// </summary>
        public void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes, int currentpartyid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "SaveCalendarEditorParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyid);
            paramList.Add(queue);
            paramList.Add(eventTypes);
            paramList.Add(currentpartyid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Mirrors AddCalendarEditorParty with the same two arguments in the same order; only the
        /// Method string differs.
        /// </summary>
        public void RemoveCalendarEditorParty(int webroleid, int currentPartyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "RemoveCalendarEditorParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(webroleid);
            paramList.Add(currentPartyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the CourtPersonalEvent object, partyId and currentUserId, and returns the int
        /// decoded from an &lt;int&gt; reply. The event object passed in is not updated with that
        /// value.
        /// </summary>
        public int InsertCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId, int currentUserId)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "InsertCourtPersonalEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(personalEvent);
            paramList.Add(partyId);
            paramList.Add(currentUserId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends a single id and returns the decoded int. A reply that is empty or holds a
        /// non-integer makes Deserialize throw rather than return a default.
        /// </summary>
        public int RemoveCourtPersonalEvent(int personalEventId)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "RemoveCourtPersonalEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(personalEventId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the event object and partyId and decodes an int reply the same way as
        /// InsertCourtPersonalEvent.
        /// </summary>
        public int UpdateCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "UpdateCourtPersonalEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(personalEvent);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends a SpecialEvent object and partyId and decodes the int reply. As with the other
        /// object arguments, the object is boxed into Parameters unchanged.
        /// </summary>
        public int AddNewSpecialEvent(SpecialEvent specialEvent, int partyId)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "AddNewSpecialEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(specialEvent);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends eight values in the order caseId, eventId, remarks, appearanceReason,
        /// appearanceDuration, oldEvent, loggedInUserID, loggedInUserRoleID. Unlike
        /// AddCaseToCourtEvent, the caller's identity goes out as two explicit ids in addition to
        /// the JSON user.
        /// </summary>
        public CaseEventResults AddCaseToCourtEventTwo(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, string oldEvent, int loggedInUserID, int loggedInUserRoleID)
        {
            #region CaseEventResults
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "AddCaseToCourtEventTwo";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseId);
            paramList.Add(eventId);
            paramList.Add(remarks);
            paramList.Add(appearanceReason);
            paramList.Add(appearanceDuration);
            paramList.Add(oldEvent);
            paramList.Add(loggedInUserID);
            paramList.Add(loggedInUserRoleID);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            CaseEventResults results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(CaseEventResults));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (CaseEventResults)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the id string and the old and new event ids, and decodes a
        /// RescheduleCaseEventResults. That type has its own root element, so a CaseEventResults
        /// reply would not decode here.
        /// </summary>
        public RescheduleCaseEventResults RescheduleEvent(string caseIds, int oldEventId, int newEventId)
        {
            #region RescheduleCaseEventResults
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "RescheduleEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseIds);
            paramList.Add(oldEventId);
            paramList.Add(newEventId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            RescheduleCaseEventResults results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(RescheduleCaseEventResults));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (RescheduleCaseEventResults)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends queueId and partyId and discards the reply. AcceptQueueItem, RejectQueueItem and
        /// DismissQueueItem differ only in their Method string and in the reason argument that
        /// RejectQueueItem adds.
        /// </summary>
        public void AcceptQueueItem(int queueId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "AcceptQueueItem";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(queueId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// reason sits between queueId and partyId in Parameters, so its position, not its name,
        /// decides which slot the service reads.
        /// </summary>
        public void RejectQueueItem(int queueId, string reason, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "RejectQueueItem";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(queueId);
            paramList.Add(reason);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same two-argument shape as AcceptQueueItem with a different Method string.
        /// </summary>
        public void DismissQueueItem(int queueId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "DismissQueueItem";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(queueId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends a single case id as a string plus eventId and partyId, and returns nothing, unlike
        /// AddCaseToCourtEvent, which decodes a CaseEventResults.
        /// </summary>
        public void RequestAddCaseToCourtEvent(string caseId, int eventId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalCourtEvent";
            di.Method = "RequestAddCaseToCourtEvent";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseId);
            paramList.Add(eventId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends partyId then documenttemplateid to dalDocumentTemplate. The order is party first,
        /// template second, the reverse of how the name reads.
        /// </summary>
        public void InsertDocumentTemplateParty(int partyId, int documenttemplateid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "InsertDocumentTemplateParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(documenttemplateid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends courtTypeid then documenttemplateid, matching the order
        /// InsertDocumentTemplateParty uses for its party id.
        /// </summary>
        public void InsertDocumentTemplateCourtType(int courtTypeid, int documenttemplateid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "InsertDocumentTemplateCourtType";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(courtTypeid);
            paramList.Add(documenttemplateid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same two arguments in the same order as InsertDocumentTemplateCourtType; only the Method
        /// string differs.
        /// </summary>
        public void DeleteDocumentTemplateCourtType(int courtTypeid, int documenttemplateid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "DeleteDocumentTemplateCourtType";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(courtTypeid);
            paramList.Add(documenttemplateid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same two arguments in the same order as InsertDocumentTemplateParty; only the Method
        /// string differs.
        /// </summary>
        public void DeleteDocumentTemplateParty(int partyId, int documenttemplateid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "DeleteDocumentTemplateParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(documenttemplateid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends partyId, title, description, folder and promptForCaseEvent, and returns the int
        /// from the reply. No file content is sent here; UpdateDocumentTemplate is the method that
        /// carries bytes.
        /// </summary>
        public int InsertDocumentTemplate(int partyId, string title, string description, string folder, bool promptForCaseEvent)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "InsertDocumentTemplate";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(title);
            paramList.Add(description);
            paramList.Add(folder);
            paramList.Add(promptForCaseEvent);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Thirteen values go out positionally, so inserting or reordering an Add call shifts every
        /// later argument. fileContent is added as one byte[] element, not expanded, and its size
        /// counts against the 100,000,000-byte limits set on the binding.
        /// </summary>
        public bool UpdateDocumentTemplate(int partyId, int documentTemplateId, string title, string description, byte[] fileContent, string thumbnail, string fieldList, string folder, int docketCodeId, bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "UpdateDocumentTemplate";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(documentTemplateId);
            paramList.Add(title);
            paramList.Add(description);
            paramList.Add(fileContent);
            paramList.Add(thumbnail);
            paramList.Add(fieldList);
            paramList.Add(folder);
            paramList.Add(docketCodeId);
            paramList.Add(promptForCaseEvent);
            paramList.Add(actionID);
            paramList.Add(documentTemplateType);
            paramList.Add(documentWorkQueue);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            // The bool reply decodes the same way as in DeleteRequest.
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one template id and returns the decoded bool.
        /// </summary>
        public bool DeleteDocumentTemplate(int documentTemplateId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "DeleteDocumentTemplate";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentTemplateId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Nine values go out in the order documentTemplateId, caseId, caseNumber, title,
        /// description, fileContent, partyId, values, docType. The int reply is decoded from an
        /// &lt;int&gt; element.
        /// </summary>
        public int InsertDocumentTemplateVersion(int documentTemplateId, int caseId, string caseNumber, string title, string description, byte[] fileContent, int partyId, string values, string docType)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "InsertDocumentTemplateVersion";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentTemplateId);
            paramList.Add(caseId);
            paramList.Add(caseNumber);
            paramList.Add(title);
            paramList.Add(description);
            paramList.Add(fileContent);
            paramList.Add(partyId);
            paramList.Add(values);
            paramList.Add(docType);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends templateId, caseEventId and partyId and discards the reply.
        /// </summary>
        public void UpdateDocumentTemplateVersionCaseEventInfo(int templateId, int caseEventId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "UpdateDocumentTemplateVersionCaseEventInfo";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(templateId);
            paramList.Add(caseEventId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends six values, including the byte[] content, and returns nothing. Unlike
        /// InsertDocumentTemplateVersion, no case or party id is sent.
        /// </summary>
        public void UpdateDocumentTemplateVersion(int documentTemplateId, string title, string description, byte[] fileContent, string values, string docType)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "UpdateDocumentTemplateVersion";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentTemplateId);
            paramList.Add(title);
            paramList.Add(description);
            paramList.Add(fileContent);
            paramList.Add(values);
            paramList.Add(docType);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one version id and returns the decoded bool.
        /// </summary>
        public bool DeleteDocumentTemplateVersion(int documentTemplateVersionId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "DeleteDocumentTemplateVersion";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentTemplateVersionId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends templateId, title, caseId, partyId and createPartyId in that order and returns the
        /// decoded bool.
        /// </summary>
        public bool InjectDocumentTemplateVersionIntoWorkQueue(int templateId, string title, int caseId, int partyId, int createPartyId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "InjectDocumentTemplateVersionIntoWorkQueue";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(templateId);
            paramList.Add(title);
            paramList.Add(caseId);
            paramList.Add(partyId);
            paramList.Add(createPartyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Seven values in the order templateId, title, caseId, partyId, qsh, createPartyId,
        /// signature. Compared with InjectDocumentTemplateVersionIntoWorkQueue, qsh is inserted
        /// before createPartyId and the signature bytes are appended last.
        /// </summary>
        public bool InjectDocumentTemplateVersionIntoProcessedQueue(int templateId, string title, int caseId, int partyId, int qsh, int createPartyId, byte[] signature)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "InjectDocumentTemplateVersionIntoProcessedQueue";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(templateId);
            paramList.Add(title);
            paramList.Add(caseId);
            paramList.Add(partyId);
            paramList.Add(qsh);
            paramList.Add(createPartyId);
            paramList.Add(signature);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Eight values go out, three of them bools: prompt, useAsDocketCode and updateCase. They
        /// sit at positions 3, 6 and 7, so mixing up their order would pass a valid but wrong flag
        /// without any error.
        /// </summary>
        public void AddDocumentTemplateField(string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "AddDocumentTemplateField";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(fieldName);
            paramList.Add(fieldType);
            paramList.Add(prompt);
            paramList.Add(columns);
            paramList.Add(comboList);
            paramList.Add(useAsDocketCode);
            paramList.Add(updateCase);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same values as AddDocumentTemplateField with fieldId prepended, which moves every other
        /// argument one position later in Parameters.
        /// </summary>
        public void UpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "UpdateDocumentTemplateField";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(fieldId);
            paramList.Add(fieldName);
            paramList.Add(fieldType);
            paramList.Add(prompt);
            paramList.Add(columns);
            paramList.Add(comboList);
            paramList.Add(useAsDocketCode);
            paramList.Add(updateCase);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one field id and ignores the reply.
        /// </summary>
        public void DeleteDocumentTemplateField(int fieldId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "DeleteDocumentTemplateField";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(fieldId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends seven values; selectiontype is the only int apart from partyId, and the rest are
        /// strings passed through as given.
        /// </summary>
        public void AddDocumentTemplatePrompt(string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "AddDocumentTemplatePrompt";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(promptname);
            paramList.Add(prompttype);
            paramList.Add(description);
            paramList.Add(promptcolumns);
            paramList.Add(selectiontype);
            paramList.Add(optionalselection);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same layout as AddDocumentTemplatePrompt with promptid prepended.
        /// </summary>
        public void UpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "UpdateDocumentTemplatePrompt";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(promptid);
            paramList.Add(promptname);
            paramList.Add(prompttype);
            paramList.Add(description);
            paramList.Add(promptcolumns);
            paramList.Add(selectiontype);
            paramList.Add(optionalselection);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one prompt id and ignores the reply.
        /// </summary>
        public void DeleteDocumentTemplatePrompt(int promptid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalDocumentTemplate";
            di.Method = "DeleteDocumentTemplatePrompt";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(promptid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends id, partyId, content, isPrivate and isPackage to dalInCourt and returns the
        /// decoded bool. The id argument's meaning is left to the remote side, which receives
        /// isPackage alongside it.
        /// </summary>
        public bool InsertOrderComment(int id, int partyId, string content, bool isPrivate, bool isPackage)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "InsertOrderComment";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(id);
            paramList.Add(partyId);
            paramList.Add(content);
            paramList.Add(isPrivate);
            paramList.Add(isPackage);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends orderCommentId, content and isPrivate; no party id is sent apart from the JSON
        /// user.
        /// </summary>
        public bool UpdateOrderComment(int orderCommentId, string content, bool isPrivate)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "UpdateOrderComment";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(orderCommentId);
            paramList.Add(content);
            paramList.Add(isPrivate);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one comment id and returns the decoded bool.
        /// </summary>
        public bool DeleteOrderComment(int orderCommentId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "DeleteOrderComment";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(orderCommentId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends qshId, partyId and rejectReason and returns the decoded bool.
        /// </summary>
        public bool RejectPendingDocument(int qshId, int partyId, string rejectReason)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "RejectPendingDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(qshId);
            paramList.Add(partyId);
            paramList.Add(rejectReason);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends qshId, partyId and the signature bytes. The byte[] is one element of Parameters,
        /// and a null array is sent as a null element.
        /// </summary>
        public bool SignPendingDocument(int qshId, int partyId, byte[] signature)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "SignPendingDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(qshId);
            paramList.Add(partyId);
            paramList.Add(signature);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends qshId, senderId and recipientId in that order; exchanging the two party ids would
        /// forward in the opposite direction without error.
        /// </summary>
        public bool ForwardPendingDocument(int qshId, int senderId, int recipientId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "ForwardPendingDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(qshId);
            paramList.Add(senderId);
            paramList.Add(recipientId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends documentID and partyID to dalInCourt. The same arguments sent to UnSignDocument go
        /// to dalPackage instead; only ClassName separates the two.
        /// </summary>
        public bool UnSignPendingDocument(int documentID, int partyID)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "UnSignPendingDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentID);
            paramList.Add(partyID);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Pairs with UnRejectDocument in dalPackage in the same way that UnSignPendingDocument
        /// pairs with UnSignDocument.
        /// </summary>
        public bool UnRejectPendingDocument(int documentID, int partyID)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "UnRejectPendingDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentID);
            paramList.Add(partyID);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// newDate is boxed as a DateTime and keeps its Kind, so a local time and a UTC time with
        /// the same clock value are different arguments.
        /// </summary>
        public bool OverridePendingDocumentDueDate(int id, int partyId, System.DateTime newDate, bool isPackage)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "OverridePendingDocumentDueDate";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(id);
            paramList.Add(partyId);
            paramList.Add(newDate);
            paramList.Add(isPackage);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// newVal is a nullable bool. Boxing turns a value with no bool into a null element in
        /// Parameters, while true or false box as a plain bool.
        /// </summary>
        public bool SetFollowUpFlag(int id, int partyId, System.Nullable<bool> newVal, bool isPackage)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalInCourt";
            di.Method = "SetFollowUpFlag";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(id);
            paramList.Add(partyId);
            paramList.Add(newVal);
            paramList.Add(isPackage);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Takes no arguments, so Parameters is a zero-length array, not null.
        /// </summary>
        public void ClearCustodyInJail()
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJail";
            di.Method = "ClearCustodyInJail";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            // The empty list still goes through ToArray so that every request sets Parameters the
            // same way.
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends jailPartyId, bookingNumber and dateConfined; the DateTime goes out unchanged, with
        /// its Kind.
        /// </summary>
        public void UpdateInCustody(int jailPartyId, string bookingNumber, System.DateTime dateConfined)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJail";
            di.Method = "UpdateInCustody";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(jailPartyId);
            paramList.Add(bookingNumber);
            paramList.Add(dateConfined);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one string to dalJail and discards the reply.
        /// </summary>
        public void UpdateInCustodyLocation(string inCustody)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJail";
            di.Method = "UpdateInCustodyLocation";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(inCustody);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same shape as UpdateInCustodyLocation with a different Method string.
        /// </summary>
        public void UpdateNotInCustodyLocation(string notInCustody)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJail";
            di.Method = "UpdateNotInCustodyLocation";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(notInCustody);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the JudicialTask object and partyid to dalJudicialTask and returns nothing, so the
        /// caller's task object receives no value from the service.
        /// </summary>
        public void InsertJudicialTask(JudicialTask task, int partyid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJudicialTask";
            di.Method = "InsertJudicialTask";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(task);
            paramList.Add(partyid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same arguments as InsertJudicialTask; only the Method string differs.
        /// </summary>
        public void UpdateJudicialTask(JudicialTask task, int partyid)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJudicialTask";
            di.Method = "UpdateJudicialTask";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(task);
            paramList.Add(partyid);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the whole task object rather than an id and a flag, so the values the remote side
        /// reads are whatever the task holds when this is called.
        /// </summary>
        public void SetCompleteState(JudicialTask task, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJudicialTask";
            di.Method = "SetCompleteState";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(task);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends only the task object, with no party id apart from the JSON user.
        /// </summary>
        public void DeleteJudicialTask(JudicialTask task)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalJudicialTask";
            di.Method = "DeleteJudicialTask";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(task);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends partyId followed by four strings to dalLink and returns the int decoded from the
        /// reply.
        /// </summary>
        public int AddWebLink(int partyId, string linkGroup, string linkName, string linkUrl, string linkDescription)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLink";
            di.Method = "AddWebLink";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(linkGroup);
            paramList.Add(linkName);
            paramList.Add(linkUrl);
            paramList.Add(linkDescription);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends linkId, four strings and modifyByUserId in that order and returns the decoded
        /// bool.
        /// </summary>
        public bool EditWebLink(int linkId, string linkGroup, string linkName, string linkURL, string linkDescription, int modifyByUserId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLink";
            di.Method = "EditWebLink";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(linkId);
            paramList.Add(linkGroup);
            paramList.Add(linkName);
            paramList.Add(linkURL);
            paramList.Add(linkDescription);
            paramList.Add(modifyByUserId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one link id and returns the decoded bool.
        /// </summary>
        public bool RemoveWebLink(int linkId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLink";
            di.Method = "RemoveWebLink";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(linkId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one EFileLogEntry to dalLog and discards the reply, so the caller's entry receives
        /// nothing back.
        /// </summary>
        public void CreateEFileEntry(EFileLogEntry e)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLog";
            di.Method = "CreateEFileEntry";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(e);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Unlike CreateEFileEntry, this decodes the reply into a new LogEntry. The argument e is
        /// not updated, so any value assigned remotely is visible only on the returned object.
        /// </summary>
        public LogEntry CreateEntry(LogEntry e)
        {
            #region LogEntry
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLog";
            di.Method = "CreateEntry";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(e);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            LogEntry results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(LogEntry));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (LogEntry)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the EFileLogEntry and ignores the reply, like CreateEFileEntry.
        /// </summary>
        public void UpdateEFileEntry(EFileLogEntry e)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLog";
            di.Method = "UpdateEFileEntry";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(e);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the LogEntry and ignores the reply.
        /// </summary>
        public void UpdateEntry(LogEntry e)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalLog";
            di.Method = "UpdateEntry";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(e);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends six values to dalNotes. privateNote is an int rather than a bool, and sharedWith
        /// is a single string, both passed through unchanged. The int reply is decoded from an
        /// &lt;int&gt; element.
        /// </summary>
        public int AddCaseNote(int caseID, int partyId, System.DateTime noteDate, string noteText, int privateNote, string sharedWith)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "AddCaseNote";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseID);
            paramList.Add(partyId);
            paramList.Add(noteDate);
            paramList.Add(noteText);
            paramList.Add(privateNote);
            paramList.Add(sharedWith);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the CourtCaseNoteDocument and partyID and returns the decoded int.
        /// </summary>
        public int AttachCaseNoteDocument(CourtCaseNoteDocument document, int partyID)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "AttachCaseNoteDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(document);
            paramList.Add(partyID);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one note document id and ignores the reply.
        /// </summary>
        public void DeleteNoteDocument(int noteDocumentId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "DeleteNoteDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(noteDocumentId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Takes a document id rather than a note document id; both are plain ints, so the Method
        /// string is the only thing that tells the service which kind of id it received.
        /// </summary>
        public void DeleteNoteDocumentByDocumentId(int docId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "DeleteNoteDocumentByDocumentId";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(docId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends docId, the raw bytes and ext in that order. The bytes count against the binding's
        /// 100,000,000-byte limits.
        /// </summary>
        public void SaveNoteDocument(int docId, byte[] bytes, string ext)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "SaveNoteDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(docId);
            paramList.Add(bytes);
            paramList.Add(ext);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends a case note id and ignores the reply.
        /// </summary>
        public void DeleteCaseNoteDocuments(int caseNoteId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "DeleteCaseNoteDocuments";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(caseNoteId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one note id and ignores the reply.
        /// </summary>
        public void DeleteNote(int noteId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "DeleteNote";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(noteId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Starts with partyId, unlike AddCaseNote, which starts with caseID. privateNote is again
        /// an int, and no sharedWith value is sent.
        /// </summary>
        public int InsertCaseDocketNote(int partyId, int caseDocketID, System.DateTime noteDate, string noteText, int privateNote)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "InsertCaseDocketNote";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(caseDocketID);
            paramList.Add(noteDate);
            paramList.Add(noteText);
            paramList.Add(privateNote);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Same five values as InsertCaseDocketNote, with noteID taking the place of caseDocketID.
        /// The bool reply is decoded from a &lt;boolean&gt; element.
        /// </summary>
        public bool UpdateCaseDocketNote(int partyId, int noteID, System.DateTime noteDate, string noteText, int privateNote)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "UpdateCaseDocketNote";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(noteID);
            paramList.Add(noteDate);
            paramList.Add(noteText);
            paramList.Add(privateNote);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Same order as UpdateCaseDocketNote with sharedWith appended as a sixth value.
        /// </summary>
        public bool UpdateCaseNote(int partyId, int noteID, System.DateTime noteDate, string noteText, int privateNote, string sharedWith)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalNotes";
            di.Method = "UpdateCaseNote";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(noteID);
            paramList.Add(noteDate);
            paramList.Add(noteText);
            paramList.Add(privateNote);
            paramList.Add(sharedWith);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends id, receiptId and partyId to dalPackage and discards the reply.
        /// </summary>
        public void ForwardPackageDocument(int id, int receiptId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "ForwardPackageDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(id);
            paramList.Add(receiptId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// status is the first argument, ahead of the ids. It is a plain int, so any value passes
        /// through this method without checks.
        /// </summary>
        public bool SetPackageDocumentStatus(int status, int packageCaseDocketId, int partyId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "SetPackageDocumentStatus";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(status);
            paramList.Add(packageCaseDocketId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends status then id, two ints in a row, so swapping them would still pass every type
        /// check.
        /// </summary>
        public void SetPackageStatus(int status, int id)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "SetPackageStatus";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(status);
            paramList.Add(id);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends packageCaseDocketId and reason and returns the decoded bool.
        /// </summary>
        public bool SetRejectReason(int packageCaseDocketId, string reason)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "SetRejectReason";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(packageCaseDocketId);
            paramList.Add(reason);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends packageCaseDocketId, signMethod, signData and partyId. Here the signature data is
        /// a string, whereas the dalInCourt signing methods send a byte array.
        /// </summary>
        public bool SetSignData(int packageCaseDocketId, int signMethod, string signData, int partyId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "SetSignData";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(packageCaseDocketId);
            paramList.Add(signMethod);
            paramList.Add(signData);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Same two ints as UnRejectPendingDocument but sent to dalPackage.
        /// </summary>
        public bool UnRejectDocument(int documentID, int partyID)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "UnRejectDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentID);
            paramList.Add(partyID);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Same two ints as UnSignPendingDocument but sent to dalPackage.
        /// </summary>
        public bool UnSignDocument(int documentID, int partyID)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalPackage";
            di.Method = "UnSignDocument";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(documentID);
            paramList.Add(partyID);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends the PartyAddress object and userId to dalParty and discards the reply.
        /// </summary>
        public void EditPartyAddress(PartyAddress address, int userId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalParty";
            di.Method = "EditPartyAddress";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(address);
            paramList.Add(userId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one partyId and returns the decoded bool.
        /// </summary>
        public bool UpdateUserLastLogin(int partyId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalParty";
            di.Method = "UpdateUserLastLogin";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Fourteen values go out positionally, thirteen of them strings, so a misplaced Add call
        /// would move a value into a different slot without any type error. lawFirm is the one int,
        /// at the end.
        /// </summary>
        public string Register(string email, string firstName, string lastName, string password, string phone, string registerType, string userName, string address, string address2, string city, string state, string zip, string barNumber, int lawFirm)
        {
            #region string
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalParty";
            di.Method = "Register";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(email);
            paramList.Add(firstName);
            paramList.Add(lastName);
            paramList.Add(password);
            paramList.Add(phone);
            paramList.Add(registerType);
            paramList.Add(userName);
            paramList.Add(address);
            paramList.Add(address2);
            paramList.Add(city);
            paramList.Add(state);
            paramList.Add(zip);
            paramList.Add(barNumber);
            paramList.Add(lawFirm);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            string results;
            // XmlSerializer for string expects a root element named string. <string>abc</string>
            // gives "abc", an empty <string/> gives an empty string, and a root marked
            // xsi:nil="true" gives null.
            XmlSerializer di_serializer = new XmlSerializer(typeof(string));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (string)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one party id and returns the string decoded from the reply, with the same empty
        /// and nil cases as Register.
        /// </summary>
        public string ActivateRegistration(int partyid)
        {
            #region string
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalParty";
            di.Method = "ActivateRegistration";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyid);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            string results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(string));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (string)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends one partyId and discards the reply. The call takes no password argument, so any
        /// password handling is left to the remote side.
        /// </summary>
        public void PushCurrentPasswordToOld(int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalParty";
            di.Method = "PushCurrentPasswordToOld";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends one ProcessorQueueDTO to dalProcessorQueue and returns the decoded int. The DTO
        /// passed in is not updated with that value.
        /// </summary>
        public int SaveRequest(ProcessorQueueDTO processorQueue)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalProcessorQueue";
            di.Method = "SaveRequest";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(processorQueue);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends partyid, caseid and reviewState to dalReviewCase and returns the decoded int. The
        /// same Method name may exist on other remote classes, so ClassName is what picks this one.
        /// </summary>
        public int InsertOrUpdate(int partyid, int caseid, int reviewState)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalReviewCase";
            di.Method = "InsertOrUpdate";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyid);
            paramList.Add(caseid);
            paramList.Add(reviewState);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends partyId and newPassword to dalUser as plain values inside Parameters and returns
        /// the decoded bool.
        /// </summary>
        public bool ChangePassword(int partyId, string newPassword)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "ChangePassword";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(newPassword);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends only partyId and returns the decoded bool.
        /// </summary>
        public bool ChangePasswordLastModified(int partyId)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "ChangePasswordLastModified";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends partyid and three strings in primary, secondary, tertiary order. All three are
        /// sent even when empty or null, so their positions stay fixed.
        /// </summary>
        public void SaveEmails(int partyid, string primary, string secondary, string tertiary)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "SaveEmails";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyid);
            paramList.Add(primary);
            paramList.Add(secondary);
            paramList.Add(tertiary);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// xml is sent as an ordinary string element. Nothing on this side parses or checks it, so
        /// malformed XML reaches the remote side unchanged.
        /// </summary>
        public bool SaveDefaultDocketCodesForParty(int partyID, string xml)
        {
            #region bool
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "SaveDefaultDocketCodesForParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyID);
            paramList.Add(xml);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            bool results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(bool));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (bool)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends partyId and an XML string and discards the reply; as in
        /// SaveDefaultDocketCodesForParty, the string is not checked here.
        /// </summary>
        public void SaveRecentCases(int partyId, string xml)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "SaveRecentCases";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(xml);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends userId and three strings and returns the decoded int.
        /// </summary>
        public int SaveWebPreferenceForParty(int userId, string elementName, string elementType, string elementData)
        {
            #region int
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "SaveWebPreferenceForParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(userId);
            paramList.Add(elementName);
            paramList.Add(elementType);
            paramList.Add(elementData);
            di.Parameters = paramList.ToArray();
            string di_results = Client.PerformDatalayerOperation(di).ToString();
            int results;
            XmlSerializer di_serializer = new XmlSerializer(typeof(int));
            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(memoryStream))
                {
                    streamWriter.Write(di_results);
                    streamWriter.Flush();
                    memoryStream.Position = 0;
                    results = (int)di_serializer.Deserialize(memoryStream);
                }
            }
            return results;
            #endregion
        }
        /// <summary>
        /// Sends partyId and an XML string and discards the reply.
        /// </summary>
        public void SaveWebPrefs(int partyId, string xml)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalUser";
            di.Method = "SaveWebPrefs";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(partyId);
            paramList.Add(xml);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends qshId, workQueueTypeId and partyId to dalWorkQueue and discards the reply.
        /// </summary>
        public void SetWorkQueueTypeInCourt(int qshId, int workQueueTypeId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "SetWorkQueueTypeInCourt";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(qshId);
            paramList.Add(workQueueTypeId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Same shape as SetWorkQueueTypeInCourt with packageId in the first slot.
        /// </summary>
        public void SetWorkQueueTypePackage(int packageId, int workQueueTypeId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "SetWorkQueueTypePackage";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(packageId);
            paramList.Add(workQueueTypeId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends description then partyId. No id comes back because the reply is discarded.
        /// </summary>
        public void AddWorkQueueType(string description, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "AddWorkQueueType";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(description);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends workQueueTypeId, text and partyId in that order.
        /// </summary>
        public void UpdateWorkQueueType(int workQueueTypeId, string text, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "UpdateWorkQueueType";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(workQueueTypeId);
            paramList.Add(text);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends the type id and partyId and discards the reply.
        /// </summary>
        public void RemoveWorkQueueType(int workQueueTypeId, int partyId)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "RemoveWorkQueueType";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(workQueueTypeId);
            paramList.Add(partyId);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// The whole list is added as one element, so Parameters has length 1 and holds the
        /// List&lt;WorkQueueType&gt; itself, not its items.
        /// </summary>
        public void UpdateWorkQueueTypes(System.Collections.Generic.List<WorkQueueType> items)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "UpdateWorkQueueTypes";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(items);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Takes no arguments, so Parameters is an empty array, as in ClearCustodyInJail.
        /// </summary>
        public void AddDefaultWorkQueueTypes()
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalWorkQueue";
            di.Method = "AddDefaultWorkQueueTypes";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
        /// <summary>
        /// Sends editorId, partyId and sign to dalSettings and discards the reply. The sign flag is
        /// boxed as a bool in the third slot.
        /// </summary>
        public void AddDocumentTemplateSignAccessParty(int editorId, int partyId, bool sign)
        {
            #region void
            IDataService Client = GetBenchmarkDataServiceClient(_endPoint);
            DataLayerOperationInfo di = new DataLayerOperationInfo();
            di.ClassName = "dalSettings";
            di.Method = "AddDocumentTemplateSignAccessParty";
            di.User = Newtonsoft.Json.JsonConvert.SerializeObject(_user);
            System.Collections.Generic.List<object> paramList = new System.Collections.Generic.List<object>();
            paramList.Add(editorId);
            paramList.Add(partyId);
            paramList.Add(sign);
            di.Parameters = paramList.ToArray();
            Client.PerformDatalayerOperation(di);
            return;
            #endregion
        }
    }
}
