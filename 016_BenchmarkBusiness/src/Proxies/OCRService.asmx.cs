namespace Proxies {
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DataLengthCompletedEventHandler(object sender, DataLengthCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DeleteImage2CompletedEventHandler(object sender, DeleteImage2CompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DeleteImageCompletedEventHandler(object sender, DeleteImageCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DeleteImageFileCompletedEventHandler(object sender, DeleteImageFileCompletedEventArgs e);

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum ExportFormatType {
        
        /// <remarks/>
        NoFormat,
        
        /// <remarks/>
        CrystalReport,
        
        /// <remarks/>
        RichText,
        
        /// <remarks/>
        WordForWindows,
        
        /// <remarks/>
        Excel,
        
        /// <remarks/>
        PortableDocFormat,
        
        /// <remarks/>
        HTML32,
        
        /// <remarks/>
        HTML40,
        
        /// <remarks/>
        ExcelRecord,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum FileMode {
        
        /// <remarks/>
        CreateNew,
        
        /// <remarks/>
        Create,
        
        /// <remarks/>
        Open,
        
        /// <remarks/>
        OpenOrCreate,
        
        /// <remarks/>
        Truncate,
        
        /// <remarks/>
        Append,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum FinalizeCondition {
        
        /// <remarks/>
        Skip,
        
        /// <remarks/>
        SignaturesComplete,
        
        /// <remarks/>
        Force,
        
        /// <remarks/>
        Default,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetCurrentImageCompletedEventHandler(object sender, GetCurrentImageCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetImageChunkCompletedEventHandler(object sender, GetImageChunkCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetOriginalImageCompletedEventHandler(object sender, GetOriginalImageCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetReportCompletedEventHandler(object sender, GetReportCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void HasImageCompletedEventHandler(object sender, HasImageCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void InCourtRunReportCompletedEventHandler(object sender, InCourtRunReportCompletedEventArgs e);

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum JudgeSignatureCondition {
        
        /// <remarks/>
        Skip,
        
        /// <remarks/>
        Add,
        
        /// <remarks/>
        Remove,
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void RunReportAndAutoDocketCompletedEventHandler(object sender, RunReportAndAutoDocketCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void RunReportCompletedEventHandler(object sender, RunReportCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void SaveImageCompletedEventHandler(object sender, SaveImageCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void SaveImageWithModeCompletedEventHandler(object sender, SaveImageWithModeCompletedEventArgs e);
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void SaveImage_v2_2CompletedEventHandler(object sender, SaveImage_v2_2CompletedEventArgs e);
}
