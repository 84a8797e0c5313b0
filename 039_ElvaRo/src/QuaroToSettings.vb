Imports System.Xml.Serialization

''' <summary>
''' Settings kept in an XML file, loaded by [Shared].OpenQuaroToSettings and written by
''' [Shared].SaveQuaroToSettings through the XmlSerializer.
''' </summary>
<Serializable()>
<XmlRoot("QuaroToettings")>
Public Class QuaroToSettings

    ''' <summary>
    ''' True while SaveQuaroToSettings is writing this instance to its file. Not written itself.
    ''' </summary>
    <XmlIgnore()>
    Public Property IsSerializing As Boolean = False

End Class
