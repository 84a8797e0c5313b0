Imports System.Drawing
Imports System.IO
Imports System.Xml
Imports eRecord.Business
Imports eRecord.Main
Imports eRecord.Main.RecordEnums

''' <summary>
''' NewVision's submission when the recorder's request service cannot be reached. Part of RecorderTests, so that
''' WcfFirstOrderer runs this ASMX call after the WCF recorders.
''' </summary>
Partial Public Class RecorderTests

    ''' <summary>Nothing listens on port 1 of this machine, so the service call fails.</summary>
    Private Const Unreachable As String = "http://127.0.0.1:1/newvision/"

    <Fact>
    Public Sub NewVision_SubmitReportsAFailedCallAsNotSent()
        Dim recording As New Recording(eSystem.NewVision, "agent", "secret", Unreachable & "response", New Date(2024, 3, 1), False)
        Dim deed As New Document("DEED", "Travis", "TX", New Date(2024, 2, 28))
        deed.AddName("Ann", "B", "Grantor", True, eNameType.Grantor)
        deed.AddName("", "", "Acme Title LLC", False, eNameType.Grantee)
        Using bmp As New Bitmap(16, 16), ms As New MemoryStream()
            bmp.Save(ms, Imaging.ImageFormat.Tiff)
            deed.AddFile(ms.ToArray(), eFileType.Tiff)
        End Using
        recording.RecordingPackage.Transaction.Documents.Add(deed)
        Dim package As eRecordPackage = recording.RecordingPackage
        Dim xml As New XmlDocument()
        xml.LoadXml(package.ToString())

        Assert.False(package.Submit(xml, Guid.NewGuid().ToString(), Unreachable & "request"))
        Assert.NotEmpty(package.Errors)
    End Sub

End Class
