Imports System.Xml.Serialization

''' <summary>
''' Settings kept in an XML file, loaded by [Shared].OpenQuaroToettings and written by
''' [Shared].SaveQuaroToettings through the XmlSerializer.
''' </summary>
<Serializable()>
Public Class QuaroToettings

    ''' <summary>
    ''' True while SaveQuaroToettings is writing this instance to its file. Not written itself.
    ''' </summary>
    <XmlIgnore()>
    Public Property IsSerializing As Boolean = False

End Class
