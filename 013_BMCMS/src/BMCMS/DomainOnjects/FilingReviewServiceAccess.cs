/*
 * Sends a docketing-complete callback to a remote filing review service and returns the document
 * identifier from its receipt. Each call opens a client channel from a configuration file, sends
 * one request and closes the channel in a finally block. Between calls, the instance keeps only
 * the optional configuration file path. A receipt with errors becomes an exception, and a receipt
 * with neither identifiers nor errors gives an empty string.
 */
using System;
using CalleLio.Courts.Services;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using Oasis.LegalXml.CourtFiling.v40.Message;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.CaseListResponse;
using Oasis.LegalXml.CourtFiling.v40.ServiceResponse;
using Oasis.LegalXml.CourtFiling.v40.DocumentResponse;
using Oasis.LegalXml.CourtFiling.v40.Docketing;
using BMCMS.Common;


namespace BMCMS.DomainOnjects
{
    /// <summary>
    /// FilingReviewServiceAccess
    /// </summary>
    public class FilingReviewServiceAccess
    {
        #region "Variable declaration"

        //Filing Review Service Channel and Client declaration
        CustomClientChannel<IFilingReviewMDE> _serviceChannel;
        /// <summary>
        /// Proxy made from _serviceChannel by InitializeComponent and used only inside
        /// NotifyDocketingComplete.
        /// </summary>
        IFilingReviewMDE _serviceClient;
        /// <summary>
        /// Empty means the default RecordFilingTask.config under the application root; once set by
        /// the two-argument overload it stays in effect for later calls on this instance.
        /// </summary>
        private string _filingReviewServiceconfigurationFileName = string.Empty;

        #endregion

        #region "Public Methods declaration"

        #region "Service Callbacks"
        /// <summary>
        /// NotifyDocketingComplete - docket generation/Completion service callback
        /// </summary>
        /// <param name="recordDocketingCallBackMessage"></param>
        /// <param name="configFile"></param>
        /// <returns></returns>
        public string NotifyDocketingComplete(RecordDocketingCallbackMessageType recordDocketingCallBackMessage,string configFile)
        {
            // Stored in the field instead of being passed on, because InitializeComponent reads it
            // when it builds the channel.
            _filingReviewServiceconfigurationFileName = configFile;

            return NotifyDocketingComplete(recordDocketingCallBackMessage);
        }

        /// <summary>
        /// NotifyDocketingComplete - docket generation/Completion service callback
        /// </summary>
        /// <param name="recordDocketingCallBackMessage"></param>
        /// <returns></returns>
        public string NotifyDocketingComplete(RecordDocketingCallbackMessageType recordDocketingCallBackMessage)
        {
            string strRetVal = string.Empty;
            #region "Initialize Component"
            // The channel is built for this call and closed once the service has replied.
            this.InitializeComponent();
            #endregion

            // The caller's callback message is wrapped unchanged in the request.
            NotifyDocketingCompleteRequest notifyDocketingCompleteRequest = new NotifyDocketingCompleteRequest();
            notifyDocketingCompleteRequest.RecordDocketingCallbackMessage = recordDocketingCallBackMessage;

            NotifyDocketingCompleteResponse svcNotifyDocketingCompleteResponse;
            try
            {
                svcNotifyDocketingCompleteResponse = _serviceClient.NotifyDocketingComplete(notifyDocketingCompleteRequest);
            }
            finally
            {
                this.DisposeComponent();
            }

            // The first DocumentIdentification's IdentificationID is reduced to its first string
            // value. Identification is checked before errors, so a receipt carrying both returns
            // the id.
            if (svcNotifyDocketingCompleteResponse != null &&
                svcNotifyDocketingCompleteResponse.MessageReceiptMessage != null &&
                svcNotifyDocketingCompleteResponse.MessageReceiptMessage.DocumentIdentification != null &&
                svcNotifyDocketingCompleteResponse.MessageReceiptMessage.DocumentIdentification.Count > 0)
            {
                strRetVal = NiemStringHelper<Niem.Proxy.xsd.v20.String>.FirstValue
                    (svcNotifyDocketingCompleteResponse.MessageReceiptMessage.DocumentIdentification[0].IdentificationID);

            }
            else if (svcNotifyDocketingCompleteResponse != null &&
                     svcNotifyDocketingCompleteResponse != null &&
                     svcNotifyDocketingCompleteResponse.MessageReceiptMessage != null &&
                     svcNotifyDocketingCompleteResponse != null &&
                     svcNotifyDocketingCompleteResponse.MessageReceiptMessage.Error != null &&
                     svcNotifyDocketingCompleteResponse.MessageReceiptMessage.Error.Count > 0)
            {
                // Only the first error's text goes into the exception.
                throw new Exception("Service Error - " + svcNotifyDocketingCompleteResponse.MessageReceiptMessage.Error[0].ErrorText);
            }

            return strRetVal;
        }

        #endregion

        #endregion

        #region "Private methods declaration"

        /// <summary>
        /// InitializeComponent
        /// </summary>
        private void InitializeComponent()
        {
            if (_serviceChannel == null)
            {

                // set the security protocol to Tls12
                System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

                string configurationFileName = UtiltyMethods.GetApplicationRootPath() + "\\configuration\\RecordFilingTask.config";
                configurationFileName = configurationFileName.Replace("\\bin\\configuration\\", "\\configuration\\");
                if (_filingReviewServiceconfigurationFileName != string.Empty)
                {
                    configurationFileName = _filingReviewServiceconfigurationFileName;
                }
                //set up the Webservice 
                _serviceChannel = new CustomClientChannel<IFilingReviewMDE>("CourtsFilingService", configurationFileName);
                if (_serviceChannel != null)
                {
                    _serviceClient = _serviceChannel.CreateChannel();
                }
            }
        }

        /// <summary>
        /// DisposeComponent
        /// </summary>
        private void DisposeComponent()
        {
            // Nulling the channel makes the next call's InitializeComponent build a fresh one,
            // since it builds only when _serviceChannel is null.
            if (_serviceChannel != null)
            {
                _serviceChannel.Close();
                _serviceChannel = null;
            }
        }
        #endregion
    }
}
