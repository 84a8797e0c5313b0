Imports System.Drawing
Imports System.IO
Imports System.Xml
Imports eRecord.Business
Imports eRecord.Main
Imports eRecord.Main.RecordEnums
Imports RecorderServer

''' <summary>The recorder stand-in, started once for the recorder tests on the port the App.config endpoints name.</summary>
Public Class RecorderFixture
    Implements IDisposable

    ''' <summary>
    ''' Changing this requires changing the App.config endpoints too, since the WCF clients read
    ''' their addresses there.
    ''' </summary>
    Public Const Port As Integer = 47037
    ''' <summary>
    ''' One server serves every test in RecorderTests, including the NewVision test in the other
    ''' part of the partial class, because both parts share this fixture.
    ''' </summary>
    Public ReadOnly Server As New RecorderStandIn(Port)

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Dispose()
    End Sub
End Class

''' <summary>
''' For each recorder the Recording facade offers: the package is built (its XML holds the grantor), submitted to the
''' recorder stand-in, and the recorded document's endorsement is retrieved.
''' </summary>
<TestCaseOrderer("eRecord.Tests.WcfFirstOrderer", "eRecord.Tests")>
Public Class RecorderTests
    Implements IClassFixture(Of RecorderFixture)

    Private ReadOnly _server As RecorderStandIn

    Public Sub New(fixture As RecorderFixture)
        _server = fixture.Server
    End Sub

    ''' <summary>
    ''' A real 16x16 image encoded as TIFF, so each deed carries a page the package can embed.
    ''' </summary>
    Private Shared Function TiffPage() As Byte()
        Using bmp As New Bitmap(16, 16), ms As New MemoryStream()
            bmp.Save(ms, Imaging.ImageFormat.Tiff)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>A recorder from the facade, with one deed to record (grantor Ann B Grantor, one TIFF page).</summary>
    Private Function NewPackage(system As eSystem, path As String) As eRecordPackage
        ' Each recorder gets its own path under the server's BaseUrl, such as oncore or norrenia,
        ' so requests for different recorders reach different paths.
        Dim recording As New Recording(system, "agent", "secret", _server.BaseUrl & path, New Date(2024, 3, 1), False)
        Dim deed As New Document("DEED", "Travis", "TX", New Date(2024, 2, 28))
        deed.AddName("Ann", "B", "Grantor", True, eNameType.Grantor)
        deed.AddName("", "", "Acme Title LLC", False, eNameType.Grantee)
        deed.AddParty("Clerk of Court", False, ePartyType.ReturnTo)
        deed.AddParty("Jane Preparer", True, ePartyType.PreparedBy)
        deed.AddFile(TiffPage(), eFileType.Tiff)
        recording.RecordingPackage.Transaction.Documents.Add(deed)
        Return recording.RecordingPackage
    End Function

    Private Shared Function Load(xml As String) As XmlDocument
        Dim doc As New XmlDocument()
        doc.LoadXml(xml)
        Return doc
    End Function

    ''' <summary>
    ''' This is the shared check after a retrieve or a recorded-at-once submit. The endorsement must
    ''' exist, carry RecorderStandIn.Instrument as its clerk number, be recorded on 5 March 2024 and
    ''' hold at least one endorsed file.
    ''' </summary>
    Private Shared Sub AssertEndorsement(package As eRecordPackage)
        Dim endorsement As RecordingEndorsement = package.Transaction.Endorsement
        Assert.NotNull(endorsement)
        Assert.Equal(RecorderStandIn.Instrument, endorsement.ClerkNumber)
        ' Only the date part is compared, so the 10:15 time of day or any time-zone shift in
        ' parsing cannot fail the test.
        Assert.Equal(New Date(2024, 3, 5, 10, 15, 0).Date, endorsement.RecordedDate.Date)
        Assert.NotEmpty(endorsement.EndorsedFiles)
    End Sub

    <Fact>
    Public Sub OnCore_SubmitsThePria12PackageAndRetrievesTheEndorsement()
        Dim package = NewPackage(eSystem.OnCore, "oncore")
        ' The facade returns its OnCore type for eSystem.OnCore.
        Assert.IsType(Of OnCore)(package)
        ' Names are rendered last name first: Ann B Grantor becomes "Grantor, Ann B".
        Assert.Contains("_UnparsedName=""Grantor, Ann B""", package.ToString())

        ' Submitting with no argument reports False while the status is AwaitingValidation. The
        ' endorsement comes only through the Retrieve that follows.
        Assert.False(package.Submit())
        Assert.Equal("AwaitingValidation", package.Status)

        ' Uses the Reference that the submit left on the package.
        Assert.True(package.Retrieve(package.Reference))
        AssertEndorsement(package)
        Assert.Equal(RecorderStandIn.Page, package.Transaction.Endorsement.PageNumber)
    End Sub

    <Fact>
    Public Sub OnCore_UnknownTransactionIsNotRecorded()
        Dim package = NewPackage(eSystem.OnCore, "oncore")
        ' 99 is a transaction the server does not know. Retrieve returns False, the status is
        ' NotFound and no endorsement is set.
        Assert.False(package.Retrieve(99))
        Assert.Equal("NotFound", package.Status)
        Assert.Null(package.Transaction.Endorsement)
    End Sub

    <Fact>
    Public Sub OnCore_SubmitRecordedAtOnceBuildsTheEndorsementFromThePaymentAndTransactionInfoSent()
        Dim package = NewPackage(eSystem.OnCore, "oncore")

        ' Submit(False) ends at Recorded straight away. The endorsement, receipt number included,
        ' is then present without any Retrieve.
        Assert.True(package.Submit(False))
        Assert.Equal("Recorded", package.Status)
        AssertEndorsement(package)
        Assert.Equal(RecorderStandIn.Receipt, package.Transaction.Endorsement.ReceiptNumber)
    End Sub

    <Fact>
    Public Sub OnCorePria242_SubmitsTheRequestGroupAndRetrievesTheStampedDocument()
        Dim package = NewPackage(eSystem.OnCore_PRIA_2_4_2, "oncore242")
        Dim xml As String = package.ToString()
        Assert.Contains("_UnparsedName=""Grantor, Ann B""", xml)

        ' This recorder takes the parsed package XML. Its status moves from Received here to
        ' RecordedAndStamped after Retrieve.
        Assert.True(package.Submit(Load(xml)))
        Assert.Equal("Received", package.Status)

        Assert.True(package.Retrieve(package.Reference))
        Assert.Equal("RecordedAndStamped", package.Status)
        AssertEndorsement(package)
    End Sub

    <Fact>
    Public Sub Norrenia_SubmitsTheBatchAndRetrievesTheRecordedDocument()
        Dim package = NewPackage(eSystem.Norrenia, "norrenia")
        Assert.Contains("Grantor, Ann B", package.ToString())

        Assert.True(package.Submit())
        ' Norrenia reports its status as the code-and-text string "C - Complete".
        Assert.Equal("C - Complete", package.Status)

        Assert.True(package.Retrieve(package.Reference))
        AssertEndorsement(package)
        ' Only Norrenia's endorsement is checked for book type OR.
        Assert.Equal("OR", package.Transaction.Endorsement.BookType)
    End Sub

    <Fact>
    Public Sub NorreniaAumentum_SubmitsTheBatchAndRetrievesTheRecordedDocument()
        Dim package = NewPackage(eSystem.Norrenia_Aumentum, "aumentum")
        Assert.Contains("Grantor, Ann B", package.ToString())

        Assert.True(package.Submit())
        ' The submit must leave a non-empty Reference, which the Retrieve below depends on.
        Assert.NotEmpty(package.Reference)

        Assert.True(package.Retrieve(package.Reference))
        AssertEndorsement(package)
    End Sub

    <Fact>
    Public Sub NewVision_SubmitsThePacketAndRetrievesTheProcessedDocument()
        Dim package = NewPackage(eSystem.NewVision, "newvision/response")
        Dim xml As String = package.ToString()
        Assert.Contains("agent", xml)
        Assert.Contains("Grantor, Ann B", xml)

        ' NewVision retrieves by the packet id chosen here, not by Reference.
        Dim packetId As String = Guid.NewGuid().ToString()
        ' The package goes to the request path, while the Recording itself was built on
        ' newvision/response.
        Assert.True(package.Submit(Load(xml), packetId, _server.BaseUrl & "newvision/request"))
        ' Errors is the assertion message, so a failing run shows what the recorder reported.
        Assert.True(package.Errors = "", package.Errors)
        Assert.Equal("Accepted", package.Status)

        Assert.True(package.Retrieve(packetId))
        AssertEndorsement(package)
    End Sub

    ''' <summary>
    ''' The Channel=WCF trait makes WcfFirstOrderer run this test before the ASMX recorders.
    ''' </summary>
    <Fact, Trait("Channel", "WCF")>
    Public Sub Landmark_SubmitsThePackageAndRetrievesThePostedDocument()
        Dim package = NewPackage(eSystem.Landmark, "landmark")
        Dim xml As String = package.ToString()
        Assert.Contains("Landmark_ERecord", xml)

        ' Landmark takes the XML both as a string and as a parsed document, with "7" passed
        ' between them.
        Assert.True(package.Submit(xml, "7", Load(xml)))

        Assert.True(package.Retrieve(package.Reference))
        AssertEndorsement(package)
        Assert.Equal(RecorderStandIn.Receipt, package.Transaction.Endorsement.ReceiptNumber)
    End Sub

    <Fact, Trait("Channel", "WCF")>
    Public Sub PropertyInfo_SubmitsTheRequestAndRetrievesTheRecordedDocument()
        Dim package = NewPackage(eSystem.PropertyInfo, "propertyinfo")
        ' Set before ToString, since the Reference is written into the XML and also serves as the
        ' submit key.
        package.Reference = Guid.NewGuid().ToString()
        Dim xml As String = package.ToString()
        Assert.Contains(package.Reference, xml)

        Assert.True(package.Submit(Load(xml), package.Reference), package.Errors)
        Assert.Equal("Received", package.Status)

        Assert.True(package.Retrieve(package.Reference))
        AssertEndorsement(package)
    End Sub

    <Fact, Trait("Channel", "WCF")>
    Public Sub Acclaim_SubmitsThePackageAndRetrievesTheRecordedDocument()
        Dim package = NewPackage(eSystem.Acclaim, "acclaim")
        Dim xml As String = package.ToString()
        Assert.Contains("Grantor, Ann B", xml)

        Assert.True(package.Submit(Load(xml)))
        Assert.Equal("Received", package.Status)

        Assert.True(package.Retrieve(package.Reference))
        AssertEndorsement(package)
    End Sub

    <Fact>
    Public Sub Fenriza_KeepsThePackageLocal()
        ' No path is given, and both Submit and Retrieve return False for this system.
        Dim package = NewPackage(eSystem.FENRIZA, String.Empty)
        Assert.IsType(Of FENRIZA)(package)
        Assert.False(package.Submit())
        Assert.False(package.Retrieve("1"))
    End Sub

End Class
