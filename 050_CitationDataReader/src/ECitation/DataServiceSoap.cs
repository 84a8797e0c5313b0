namespace CitationDataReader.ECitation {
    using System;
    using System.Xml.Serialization;
    using System.ServiceModel;



    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://crdl.ua.edu/Crdl/Move/WebServices/ECite", ConfigurationName="ECitation.DataServiceSoap")]
    public interface DataServiceSoap {
        
        // CODEGEN: Generating message contract since the wrapper name (GetAllNewDepartmentTickets) of message GetAllNewDepartmentTicketsRequest does not match the default value (GetAllNewDepartmentTickets)
        [System.ServiceModel.OperationContractAttribute(Action="http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetAllNewDepartmentTickets", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CitationDataReader.ECitation.GetAllNewDepartmentTicketsResponse GetAllNewDepartmentTickets(CitationDataReader.ECitation.GetAllNewDepartmentTicketsRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (GetNewCourtTickets) of message GetNewCourtTicketsRequest does not match the default value (GetNewCourtTickets)
        [System.ServiceModel.OperationContractAttribute(Action="http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetNewCourtTickets", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CitationDataReader.ECitation.GetNewCourtTicketsResponse GetNewCourtTickets(CitationDataReader.ECitation.GetNewCourtTicketsRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (GetDPSStatistics) of message GetDPSStatisticsRequest does not match the default value (GetDPSStatistics)
        [System.ServiceModel.OperationContractAttribute(Action="http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetDPSStatistics", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CitationDataReader.ECitation.GetDPSStatisticsResponse GetDPSStatistics(CitationDataReader.ECitation.GetDPSStatisticsRequest request);
        
        // CODEGEN: Generating message contract since the wrapper name (GetCourtDates) of message GetCourtDatesRequest does not match the default value (GetCourtDates)
        [System.ServiceModel.OperationContractAttribute(Action="http://crdl.ua.edu/Crdl/Move/WebServices/ECite/GetCourtDates", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CitationDataReader.ECitation.GetCourtDatesResponse GetCourtDates(CitationDataReader.ECitation.GetCourtDatesRequest request);
    }
}
