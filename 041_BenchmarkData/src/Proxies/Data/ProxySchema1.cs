namespace Proxies.Data {
    using System.CodeDom.Compiler;
    using System.Xml.Serialization;
    
    
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DataLengthCompletedEventHandler(object sender, DataLengthCompletedEventArgs e);
    
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DeleteImage2CompletedEventHandler(object sender, DeleteImage2CompletedEventArgs e);

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DeleteImageCompletedEventHandler(object sender, DeleteImageCompletedEventArgs e);

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void DeleteImageFileCompletedEventHandler(object sender, DeleteImageFileCompletedEventArgs e);

    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum ExportFormatType {
        
        NoFormat,
        
        CrystalReport,
        
        RichText,
        
        WordForWindows,
        
        Excel,
        
        PortableDocFormat,
        
        HTML32,
        
        HTML40,
        
        ExcelRecord,
    }
    
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum FileMode {
        
        CreateNew,
        
        Create,
        
        Open,
        
        OpenOrCreate,
        
        Truncate,
        
        Append,
    }
    
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum FinalizeCondition {
        
        Skip,
        
        SignaturesComplete,
        
        Force,
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetCurrentImageCompletedEventHandler(object sender, GetCurrentImageCompletedEventArgs e);

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetImageChunkCompletedEventHandler(object sender, GetImageChunkCompletedEventArgs e);
    
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetOriginalImageCompletedEventHandler(object sender, GetOriginalImageCompletedEventArgs e);
    
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void GetReportCompletedEventHandler(object sender, GetReportCompletedEventArgs e);

    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void HasImageCompletedEventHandler(object sender, HasImageCompletedEventArgs e);
    
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void InCourtRunReportCompletedEventHandler(object sender, InCourtRunReportCompletedEventArgs e);
    
    [System.SerializableAttribute()]
    [GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [XmlTypeAttribute(Namespace="http://benchmark.cyvotra.com")]
    public enum JudgeSignatureCondition {
        
        Skip,
        
        Add,
        
        Remove,
    }
}
