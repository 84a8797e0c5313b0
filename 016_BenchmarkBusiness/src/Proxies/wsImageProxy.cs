// The parts of the image/report web-service proxy (namespace Proxies) that OCRService.asmx.cs leaves out: the client
// class with the three operations Benchmark.Business calls (RunReport, InCourtRunReport, RunReportAndAutoDocket),
// the completion event arguments its delegates name, and the two complex types of RunReportAndAutoDocket.
namespace Proxies {
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Web.Services;
    using System.Web.Services.Description;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [WebServiceBindingAttribute(Name="wsImageSoap", Namespace="http://benchmark.cyvotra.com")]
    public partial class wsImage : SoapHttpClientProtocol {

        public wsImage(string url) {
            this.Url = url;
        }

        [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/RunReport", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: XmlElementAttribute(DataType="base64Binary")]
        public byte[] RunReport(string queryKey, ExportFormatType format, string[] param) {
            object[] results = this.Invoke("RunReport", new object[] { queryKey, format, param });
            return ((byte[])(results[0]));
        }

        [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/InCourtRunReport", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: XmlElementAttribute(DataType="base64Binary")]
        public byte[] InCourtRunReport(int queryId, int querySaveHeaderId) {
            object[] results = this.Invoke("InCourtRunReport", new object[] { queryId, querySaveHeaderId });
            return ((byte[])(results[0]));
        }

        [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/RunReportAndAutoDocket", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
        [return: XmlElementAttribute(DataType="base64Binary")]
        public byte[] RunReportAndAutoDocket(int queryID, int caseID, int loggedInPartyID, int overrideJudgePartyID, JudgeSignatureCondition judgeSignatureCondition, FinalizeCondition finalizeCondition, QueryFieldValue[] queryFieldValues, ExportFormatType format, string settingGroup, ref ReportException rEX) {
            object[] results = this.Invoke("RunReportAndAutoDocket", new object[] { queryID, caseID, loggedInPartyID, overrideJudgePartyID, judgeSignatureCondition, finalizeCondition, queryFieldValues, format, settingGroup, rEX });
            rEX = ((ReportException)(results[1]));
            return ((byte[])(results[0]));
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public partial class QueryFieldValue {

        public int QueryFieldId { get; set; }

        public string FieldValue { get; set; }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public partial class ReportException {

        public string Message { get; set; }

        public string StackTrace { get; set; }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class DataLengthCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal DataLengthCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public long Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((long)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class DeleteImage2CompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal DeleteImage2CompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class DeleteImageCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal DeleteImageCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class DeleteImageFileCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal DeleteImageFileCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class GetCurrentImageCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal GetCurrentImageCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class GetImageChunkCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal GetImageChunkCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class GetOriginalImageCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal GetOriginalImageCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class GetReportCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal GetReportCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class HasImageCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal HasImageCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class InCourtRunReportCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal InCourtRunReportCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class RunReportAndAutoDocketCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal RunReportAndAutoDocketCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }

        public ReportException rEX {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ReportException)(this.results[1]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class RunReportCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal RunReportCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public byte[] Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((byte[])(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class SaveImageCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal SaveImageCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class SaveImageWithModeCompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal SaveImageWithModeCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public partial class SaveImage_v2_2CompletedEventArgs : AsyncCompletedEventArgs {

        private object[] results;

        internal SaveImage_v2_2CompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public bool Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((bool)(this.results[0]));
            }
        }
    }
}
