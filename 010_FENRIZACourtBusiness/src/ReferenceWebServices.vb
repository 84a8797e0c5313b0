Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

#Region "DeleteImage2"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub DeleteImage2CompletedEventHandler(ByVal sender As Object, ByVal e As DeleteImage2CompletedEventArgs)

#End Region
#Region "DeleteImage"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub DeleteImageCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteImageCompletedEventArgs)

#End Region
#Region "DataLength"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub DataLengthCompletedEventHandler(ByVal sender As Object, ByVal e As DataLengthCompletedEventArgs)


#End Region
#Region "DeleteImageFile"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub DeleteImageFileCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteImageFileCompletedEventArgs)


#End Region
#Region "GetCurrentImage"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetCurrentImageCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurrentImageCompletedEventArgs)

#End Region
#Region "GetImageChunk"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetImageChunkCompletedEventHandler(ByVal sender As Object, ByVal e As GetImageChunkCompletedEventArgs)

#End Region
#Region "GetOriginalImage"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetOriginalImageCompletedEventHandler(ByVal sender As Object, ByVal e As GetOriginalImageCompletedEventArgs)

#End Region
#Region "HasImage"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub HasImageCompletedEventHandler(ByVal sender As Object, ByVal e As HasImageCompletedEventArgs)

#End Region
#Region "GetReport"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub GetReportCompletedEventHandler(ByVal sender As Object, ByVal e As GetReportCompletedEventArgs)

#End Region
#Region "InCourtReportRun"
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")> _
Public Delegate Sub InCourtRunReportCompletedEventHandler(ByVal sender As Object, ByVal e As InCourtRunReportCompletedEventArgs)

#End Region
