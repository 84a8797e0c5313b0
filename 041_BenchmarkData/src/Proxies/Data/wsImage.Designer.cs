using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Web.Services;
using System.Web.Services.Description;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Proxies.Data
{
    /// <remarks/>
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [WebServiceBindingAttribute(Name="wsImageSoap", Namespace="http://benchmark.cyvotra.com")]
    public class wsImage : System.Web.Services.Protocols.SoapHttpClientProtocol {

    private System.Threading.SendOrPostCallback DataLengthOperationCompleted;

    private System.Threading.SendOrPostCallback DeleteImage2OperationCompleted;

    private System.Threading.SendOrPostCallback DeleteImageFileOperationCompleted;

    private System.Threading.SendOrPostCallback DeleteImageOperationCompleted;

    private System.Threading.SendOrPostCallback GetCurrentImageOperationCompleted;

    private System.Threading.SendOrPostCallback GetImageChunkOperationCompleted;

    private System.Threading.SendOrPostCallback GetOriginalImageOperationCompleted;

    private System.Threading.SendOrPostCallback GetReportOperationCompleted;

    private System.Threading.SendOrPostCallback HasImageOperationCompleted;

    private System.Threading.SendOrPostCallback InCourtRunReportOperationCompleted;

    private System.Threading.SendOrPostCallback RunReportAndAutoDocketOperationCompleted;

    private System.Threading.SendOrPostCallback RunReportOperationCompleted;

    private System.Threading.SendOrPostCallback SaveImageOperationCompleted;

    private System.Threading.SendOrPostCallback SaveImageWithModeOperationCompleted;

    private System.Threading.SendOrPostCallback SaveImage_v2_2OperationCompleted;

    /// <remarks/>
    public wsImage(string url) {
        this.Url = url;
    }

    /// <remarks/>
    public event DataLengthCompletedEventHandler DataLengthCompleted;

    /// <remarks/>
    public event DeleteImage2CompletedEventHandler DeleteImage2Completed;

    /// <remarks/>
    public event DeleteImageCompletedEventHandler DeleteImageCompleted;

    /// <remarks/>
    public event DeleteImageFileCompletedEventHandler DeleteImageFileCompleted;

    /// <remarks/>
    public event GetCurrentImageCompletedEventHandler GetCurrentImageCompleted;

    /// <remarks/>
    public event GetImageChunkCompletedEventHandler GetImageChunkCompleted;

    /// <remarks/>
    public event GetOriginalImageCompletedEventHandler GetOriginalImageCompleted;

    /// <remarks/>
    public event GetReportCompletedEventHandler GetReportCompleted;

    /// <remarks/>
    public event HasImageCompletedEventHandler HasImageCompleted;

    /// <remarks/>
    public event InCourtRunReportCompletedEventHandler InCourtRunReportCompleted;

    /// <remarks/>
    public event RunReportAndAutoDocketCompletedEventHandler RunReportAndAutoDocketCompleted;

    /// <remarks/>
    public event RunReportCompletedEventHandler RunReportCompleted;

    /// <remarks/>
    public event SaveImageCompletedEventHandler SaveImageCompleted;

    /// <remarks/>
    public event SaveImageWithModeCompletedEventHandler SaveImageWithModeCompleted;

    /// <remarks/>
    public event SaveImage_v2_2CompletedEventHandler SaveImage_v2_2Completed;

    /// <remarks/>
    public System.IAsyncResult BeginDataLength(int documentId, bool original, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("DataLength", new object[] {
                    documentId,
                    original}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginDeleteImage(int documentId, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("DeleteImage", new object[] {
                    documentId}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginDeleteImage2(int documentId, bool currentImage, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("DeleteImage2", new object[] {
                    documentId,
                    currentImage}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginDeleteImageFile(string imageFileName, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("DeleteImageFile", new object[] {
                    imageFileName}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginGetCurrentImage(int id, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetCurrentImage", new object[] {
                    id}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginGetImageChunk(int id, bool original, long offset, int length, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetImageChunk", new object[] {
                    id,
                    original,
                    offset,
                    length}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginGetOriginalImage(int id, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetOriginalImage", new object[] {
                    id}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginGetReport(string reportPath, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("GetReport", new object[] {
                    reportPath}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginHasImage(int documentId, bool original, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("HasImage", new object[] {
                    documentId,
                    original}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginInCourtRunReport(int queryId, int querySaveHeaderId, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("InCourtRunReport", new object[] {
                    queryId,
                    querySaveHeaderId}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginRunReport(string queryKey, Proxies.Data.ExportFormatType format, string[] param, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("RunReport", new object[] {
                    queryKey,
                    format,
                    param}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginRunReportAndAutoDocket(int queryID, int caseID, int loggedInPartyID, int overrideJudgePartyID, Proxies.Data.JudgeSignatureCondition judgeSignatureCondition, Proxies.Data.FinalizeCondition finalizeCondition, Proxies.Data.QueryFieldValue[] queryFieldValues, Proxies.Data.ExportFormatType format, string settingGroup, Proxies.Data.ReportException rEX, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("RunReportAndAutoDocket", new object[] {
                    queryID,
                    caseID,
                    loggedInPartyID,
                    overrideJudgePartyID,
                    judgeSignatureCondition,
                    finalizeCondition,
                    queryFieldValues,
                    format,
                    settingGroup,
                    rEX}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginSaveImage(int documentId, byte[] doc, string extension, bool currentImage, bool overwriteReadOnly, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("SaveImage", new object[] {
                    documentId,
                    doc,
                    extension,
                    currentImage,
                    overwriteReadOnly}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginSaveImageWithMode(int documentId, byte[] doc, string extension, bool currentImage, bool overwriteReadOnly, Proxies.Data.FileMode mode, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("SaveImageWithMode", new object[] {
                    documentId,
                    doc,
                    extension,
                    currentImage,
                    overwriteReadOnly,
                    mode}, callback, asyncState);
    }

    /// <remarks/>
    public System.IAsyncResult BeginSaveImage_v2_2(int documentId, byte[] doc, string extension, string documentShare, string documentPath, bool overwriteReadOnly, System.AsyncCallback callback, object asyncState) {
        return this.BeginInvoke("SaveImage_v2_2", new object[] {
                    documentId,
                    doc,
                    extension,
                    documentShare,
                    documentPath,
                    overwriteReadOnly}, callback, asyncState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DataLength", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public long DataLength(int documentId, bool original) {
        object[] results = this.Invoke("DataLength", new object[] {
                    documentId,
                    original});
        return ((long)(results[0]));
    }

    /// <remarks/>
    public void DataLengthAsync(int documentId, bool original) {
        this.DataLengthAsync(documentId, original, null);
    }

    /// <remarks/>
    public void DataLengthAsync(int documentId, bool original, object userState) {
        if ((this.DataLengthOperationCompleted == null)) {
            this.DataLengthOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDataLengthOperationCompleted);
        }
        this.InvokeAsync("DataLength", new object[] {
                    documentId,
                    original}, this.DataLengthOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DeleteImage", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool DeleteImage(int documentId) {
        object[] results = this.Invoke("DeleteImage", new object[] {
                    documentId});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DeleteImage2", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool DeleteImage2(int documentId, bool currentImage) {
        object[] results = this.Invoke("DeleteImage2", new object[] {
                    documentId,
                    currentImage});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public void DeleteImage2Async(int documentId, bool currentImage) {
        this.DeleteImage2Async(documentId, currentImage, null);
    }

    /// <remarks/>
    public void DeleteImage2Async(int documentId, bool currentImage, object userState) {
        if ((this.DeleteImage2OperationCompleted == null)) {
            this.DeleteImage2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteImage2OperationCompleted);
        }
        this.InvokeAsync("DeleteImage2", new object[] {
                    documentId,
                    currentImage}, this.DeleteImage2OperationCompleted, userState);
    }

    /// <remarks/>
    public void DeleteImageAsync(int documentId) {
        this.DeleteImageAsync(documentId, null);
    }

    /// <remarks/>
    public void DeleteImageAsync(int documentId, object userState) {
        if ((this.DeleteImageOperationCompleted == null)) {
            this.DeleteImageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteImageOperationCompleted);
        }
        this.InvokeAsync("DeleteImage", new object[] {
                    documentId}, this.DeleteImageOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/DeleteImageFile", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool DeleteImageFile(string imageFileName) {
        object[] results = this.Invoke("DeleteImageFile", new object[] {
                    imageFileName});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public void DeleteImageFileAsync(string imageFileName) {
        this.DeleteImageFileAsync(imageFileName, null);
    }

    /// <remarks/>
    public void DeleteImageFileAsync(string imageFileName, object userState) {
        if ((this.DeleteImageFileOperationCompleted == null)) {
            this.DeleteImageFileOperationCompleted = new System.Threading.SendOrPostCallback(this.OnDeleteImageFileOperationCompleted);
        }
        this.InvokeAsync("DeleteImageFile", new object[] {
                    imageFileName}, this.DeleteImageFileOperationCompleted, userState);
    }

    /// <remarks/>
    public long EndDataLength(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((long)(results[0]));
    }

    /// <remarks/>
    public bool EndDeleteImage(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public bool EndDeleteImage2(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public bool EndDeleteImageFile(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public byte[] EndGetCurrentImage(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public byte[] EndGetImageChunk(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public byte[] EndGetOriginalImage(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public byte[] EndGetReport(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public bool EndHasImage(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public byte[] EndInCourtRunReport(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public byte[] EndRunReport(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public byte[] EndRunReportAndAutoDocket(System.IAsyncResult asyncResult, out Proxies.Data.ReportException rEX) {
        object[] results = this.EndInvoke(asyncResult);
        rEX = ((Proxies.Data.ReportException)(results[1]));
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public bool EndSaveImage(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public bool EndSaveImageWithMode(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public bool EndSaveImage_v2_2(System.IAsyncResult asyncResult) {
        object[] results = this.EndInvoke(asyncResult);
        return ((bool)(results[0]));
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetCurrentImage", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] GetCurrentImage(int id) {
        object[] results = this.Invoke("GetCurrentImage", new object[] {
                    id});
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public void GetCurrentImageAsync(int id) {
        this.GetCurrentImageAsync(id, null);
    }

    /// <remarks/>
    public void GetCurrentImageAsync(int id, object userState) {
        if ((this.GetCurrentImageOperationCompleted == null)) {
            this.GetCurrentImageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetCurrentImageOperationCompleted);
        }
        this.InvokeAsync("GetCurrentImage", new object[] {
                    id}, this.GetCurrentImageOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetImageChunk", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] GetImageChunk(int id, bool original, long offset, int length) {
        object[] results = this.Invoke("GetImageChunk", new object[] {
                    id,
                    original,
                    offset,
                    length});
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public void GetImageChunkAsync(int id, bool original, long offset, int length) {
        this.GetImageChunkAsync(id, original, offset, length, null);
    }

    /// <remarks/>
    public void GetImageChunkAsync(int id, bool original, long offset, int length, object userState) {
        if ((this.GetImageChunkOperationCompleted == null)) {
            this.GetImageChunkOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetImageChunkOperationCompleted);
        }
        this.InvokeAsync("GetImageChunk", new object[] {
                    id,
                    original,
                    offset,
                    length}, this.GetImageChunkOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetOriginalImage", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] GetOriginalImage(int id) {
        object[] results = this.Invoke("GetOriginalImage", new object[] {
                    id});
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public void GetOriginalImageAsync(int id) {
        this.GetOriginalImageAsync(id, null);
    }

    /// <remarks/>
    public void GetOriginalImageAsync(int id, object userState) {
        if ((this.GetOriginalImageOperationCompleted == null)) {
            this.GetOriginalImageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetOriginalImageOperationCompleted);
        }
        this.InvokeAsync("GetOriginalImage", new object[] {
                    id}, this.GetOriginalImageOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/GetReport", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] GetReport(string reportPath) {
        object[] results = this.Invoke("GetReport", new object[] {
                    reportPath});
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public void GetReportAsync(string reportPath) {
        this.GetReportAsync(reportPath, null);
    }

    /// <remarks/>
    public void GetReportAsync(string reportPath, object userState) {
        if ((this.GetReportOperationCompleted == null)) {
            this.GetReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetReportOperationCompleted);
        }
        this.InvokeAsync("GetReport", new object[] {
                    reportPath}, this.GetReportOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/HasImage", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool HasImage(int documentId, bool original) {
        object[] results = this.Invoke("HasImage", new object[] {
                    documentId,
                    original});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public void HasImageAsync(int documentId, bool original) {
        this.HasImageAsync(documentId, original, null);
    }

    /// <remarks/>
    public void HasImageAsync(int documentId, bool original, object userState) {
        if ((this.HasImageOperationCompleted == null)) {
            this.HasImageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnHasImageOperationCompleted);
        }
        this.InvokeAsync("HasImage", new object[] {
                    documentId,
                    original}, this.HasImageOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/InCourtRunReport", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] InCourtRunReport(int queryId, int querySaveHeaderId) {
        object[] results = this.Invoke("InCourtRunReport", new object[] {
                    queryId,
                    querySaveHeaderId});
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public void InCourtRunReportAsync(int queryId, int querySaveHeaderId) {
        this.InCourtRunReportAsync(queryId, querySaveHeaderId, null);
    }

    /// <remarks/>
    public void InCourtRunReportAsync(int queryId, int querySaveHeaderId, object userState) {
        if ((this.InCourtRunReportOperationCompleted == null)) {
            this.InCourtRunReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnInCourtRunReportOperationCompleted);
        }
        this.InvokeAsync("InCourtRunReport", new object[] {
                    queryId,
                    querySaveHeaderId}, this.InCourtRunReportOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/RunReport", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] RunReport(string queryKey, Proxies.Data.ExportFormatType format, string[] param) {
        object[] results = this.Invoke("RunReport", new object[] {
                    queryKey,
                    format,
                    param});
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/RunReportAndAutoDocket", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    [return: System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
    public byte[] RunReportAndAutoDocket(int queryID, int caseID, int loggedInPartyID, int overrideJudgePartyID, Proxies.Data.JudgeSignatureCondition judgeSignatureCondition, Proxies.Data.FinalizeCondition finalizeCondition, Proxies.Data.QueryFieldValue[] queryFieldValues, Proxies.Data.ExportFormatType format, string settingGroup, ref Proxies.Data.ReportException rEX) {
        object[] results = this.Invoke("RunReportAndAutoDocket", new object[] {
                    queryID,
                    caseID,
                    loggedInPartyID,
                    overrideJudgePartyID,
                    judgeSignatureCondition,
                    finalizeCondition,
                    queryFieldValues,
                    format,
                    settingGroup,
                    rEX});
        rEX = ((Proxies.Data.ReportException)(results[1]));
        return ((byte[])(results[0]));
    }

    /// <remarks/>
    public void RunReportAndAutoDocketAsync(int queryID, int caseID, int loggedInPartyID, int overrideJudgePartyID, Proxies.Data.JudgeSignatureCondition judgeSignatureCondition, Proxies.Data.FinalizeCondition finalizeCondition, Proxies.Data.QueryFieldValue[] queryFieldValues, Proxies.Data.ExportFormatType format, string settingGroup, Proxies.Data.ReportException rEX) {
        this.RunReportAndAutoDocketAsync(queryID, caseID, loggedInPartyID, overrideJudgePartyID, judgeSignatureCondition, finalizeCondition, queryFieldValues, format, settingGroup, rEX, null);
    }

    /// <remarks/>
    public void RunReportAndAutoDocketAsync(int queryID, int caseID, int loggedInPartyID, int overrideJudgePartyID, Proxies.Data.JudgeSignatureCondition judgeSignatureCondition, Proxies.Data.FinalizeCondition finalizeCondition, Proxies.Data.QueryFieldValue[] queryFieldValues, Proxies.Data.ExportFormatType format, string settingGroup, Proxies.Data.ReportException rEX, object userState) {
        if ((this.RunReportAndAutoDocketOperationCompleted == null)) {
            this.RunReportAndAutoDocketOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRunReportAndAutoDocketOperationCompleted);
        }
        this.InvokeAsync("RunReportAndAutoDocket", new object[] {
                    queryID,
                    caseID,
                    loggedInPartyID,
                    overrideJudgePartyID,
                    judgeSignatureCondition,
                    finalizeCondition,
                    queryFieldValues,
                    format,
                    settingGroup,
                    rEX}, this.RunReportAndAutoDocketOperationCompleted, userState);
    }

    /// <remarks/>
    public void RunReportAsync(string queryKey, Proxies.Data.ExportFormatType format, string[] param) {
        this.RunReportAsync(queryKey, format, param, null);
    }

    /// <remarks/>
    public void RunReportAsync(string queryKey, Proxies.Data.ExportFormatType format, string[] param, object userState) {
        if ((this.RunReportOperationCompleted == null)) {
            this.RunReportOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRunReportOperationCompleted);
        }
        this.InvokeAsync("RunReport", new object[] {
                    queryKey,
                    format,
                    param}, this.RunReportOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/SaveImage", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool SaveImage(int documentId, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] doc, string extension, bool currentImage, bool overwriteReadOnly) {
        object[] results = this.Invoke("SaveImage", new object[] {
                    documentId,
                    doc,
                    extension,
                    currentImage,
                    overwriteReadOnly});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public void SaveImageAsync(int documentId, byte[] doc, string extension, bool currentImage, bool overwriteReadOnly) {
        this.SaveImageAsync(documentId, doc, extension, currentImage, overwriteReadOnly, null);
    }

    /// <remarks/>
    public void SaveImageAsync(int documentId, byte[] doc, string extension, bool currentImage, bool overwriteReadOnly, object userState) {
        if ((this.SaveImageOperationCompleted == null)) {
            this.SaveImageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveImageOperationCompleted);
        }
        this.InvokeAsync("SaveImage", new object[] {
                    documentId,
                    doc,
                    extension,
                    currentImage,
                    overwriteReadOnly}, this.SaveImageOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/SaveImageWithMode", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool SaveImageWithMode(int documentId, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] doc, string extension, bool currentImage, bool overwriteReadOnly, Proxies.Data.FileMode mode) {
        object[] results = this.Invoke("SaveImageWithMode", new object[] {
                    documentId,
                    doc,
                    extension,
                    currentImage,
                    overwriteReadOnly,
                    mode});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public void SaveImageWithModeAsync(int documentId, byte[] doc, string extension, bool currentImage, bool overwriteReadOnly, Proxies.Data.FileMode mode) {
        this.SaveImageWithModeAsync(documentId, doc, extension, currentImage, overwriteReadOnly, mode, null);
    }

    /// <remarks/>
    public void SaveImageWithModeAsync(int documentId, byte[] doc, string extension, bool currentImage, bool overwriteReadOnly, Proxies.Data.FileMode mode, object userState) {
        if ((this.SaveImageWithModeOperationCompleted == null)) {
            this.SaveImageWithModeOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveImageWithModeOperationCompleted);
        }
        this.InvokeAsync("SaveImageWithMode", new object[] {
                    documentId,
                    doc,
                    extension,
                    currentImage,
                    overwriteReadOnly,
                    mode}, this.SaveImageWithModeOperationCompleted, userState);
    }

    /// <remarks/>
    [SoapDocumentMethodAttribute("http://benchmark.cyvotra.com/SaveImage_v2_2", RequestNamespace="http://benchmark.cyvotra.com", ResponseNamespace="http://benchmark.cyvotra.com", Use=SoapBindingUse.Literal, ParameterStyle=SoapParameterStyle.Wrapped)]
    public bool SaveImage_v2_2(int documentId, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] doc, string extension, string documentShare, string documentPath, bool overwriteReadOnly) {
        object[] results = this.Invoke("SaveImage_v2_2", new object[] {
                    documentId,
                    doc,
                    extension,
                    documentShare,
                    documentPath,
                    overwriteReadOnly});
        return ((bool)(results[0]));
    }

    /// <remarks/>
    public void SaveImage_v2_2Async(int documentId, byte[] doc, string extension, string documentShare, string documentPath, bool overwriteReadOnly) {
        this.SaveImage_v2_2Async(documentId, doc, extension, documentShare, documentPath, overwriteReadOnly, null);
    }

    /// <remarks/>
    public void SaveImage_v2_2Async(int documentId, byte[] doc, string extension, string documentShare, string documentPath, bool overwriteReadOnly, object userState) {
        if ((this.SaveImage_v2_2OperationCompleted == null)) {
            this.SaveImage_v2_2OperationCompleted = new System.Threading.SendOrPostCallback(this.OnSaveImage_v2_2OperationCompleted);
        }
        this.InvokeAsync("SaveImage_v2_2", new object[] {
                    documentId,
                    doc,
                    extension,
                    documentShare,
                    documentPath,
                    overwriteReadOnly}, this.SaveImage_v2_2OperationCompleted, userState);
    }

    /// <remarks/>
    public new void CancelAsync(object userState) {
        base.CancelAsync(userState);
    }

    private void OnDataLengthOperationCompleted(object arg) {
        if ((this.DataLengthCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.DataLengthCompleted(this, new DataLengthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnDeleteImage2OperationCompleted(object arg) {
        if ((this.DeleteImage2Completed != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.DeleteImage2Completed(this, new DeleteImage2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnDeleteImageFileOperationCompleted(object arg) {
        if ((this.DeleteImageFileCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.DeleteImageFileCompleted(this, new DeleteImageFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnDeleteImageOperationCompleted(object arg) {
        if ((this.DeleteImageCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.DeleteImageCompleted(this, new DeleteImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnGetCurrentImageOperationCompleted(object arg) {
        if ((this.GetCurrentImageCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.GetCurrentImageCompleted(this, new GetCurrentImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnGetImageChunkOperationCompleted(object arg) {
        if ((this.GetImageChunkCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.GetImageChunkCompleted(this, new GetImageChunkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnGetOriginalImageOperationCompleted(object arg) {
        if ((this.GetOriginalImageCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.GetOriginalImageCompleted(this, new GetOriginalImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnGetReportOperationCompleted(object arg) {
        if ((this.GetReportCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.GetReportCompleted(this, new GetReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnHasImageOperationCompleted(object arg) {
        if ((this.HasImageCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.HasImageCompleted(this, new HasImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnInCourtRunReportOperationCompleted(object arg) {
        if ((this.InCourtRunReportCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.InCourtRunReportCompleted(this, new InCourtRunReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnRunReportAndAutoDocketOperationCompleted(object arg) {
        if ((this.RunReportAndAutoDocketCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.RunReportAndAutoDocketCompleted(this, new RunReportAndAutoDocketCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnRunReportOperationCompleted(object arg) {
        if ((this.RunReportCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.RunReportCompleted(this, new RunReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnSaveImageOperationCompleted(object arg) {
        if ((this.SaveImageCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.SaveImageCompleted(this, new SaveImageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnSaveImageWithModeOperationCompleted(object arg) {
        if ((this.SaveImageWithModeCompleted != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.SaveImageWithModeCompleted(this, new SaveImageWithModeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }

    private void OnSaveImage_v2_2OperationCompleted(object arg) {
        if ((this.SaveImage_v2_2Completed != null)) {
            System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
            this.SaveImage_v2_2Completed(this, new SaveImage_v2_2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
        }
    }
}
}
