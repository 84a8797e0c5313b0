' Declares event signatures and two enums inside the partial cCase class, and defines a jail
' booking document row class with its collection. The row class keeps a binary image in the
' ImageBlob column of tblJailBookingDocument. It reads that image lazily on the first get of
' ImageBlobBytes. Every SaveImage overload turns its input into a byte array and passes it to
' SaveBlobToDataBase. That method first makes sure the row has an ID, then updates the blob, then
' saves the extension. The collection base class resolves its globals, falling back to the shared
' instance, loads rows by primary key and holds a parent booking reference that is cleared on
' dispose.
Imports System.ComponentModel
Imports BMDLInterface.BMObjectBaseInterface
Imports BMDLInterface.BMObjectInterface
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Common.Interface
Imports FENRIZA.Interface
Imports BMDLInterface.Interfaces
Imports BMDLInterface.Interfaces.eCitations2
Imports BMDLInterface.Interfaces.Attorneys
Imports BMDLInterface.Interfaces.Reports.eCitations
Imports CourtConstants.eCitations
Imports CourtConstants
Imports CourtConstants.Interfaces.eRecord
Imports CourtFunctions
Imports CourtFunctions.eCitations
Imports BMDLInterface.Interfaces.Events
Imports BMDLInterface.Interfaces.Reports

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

    ''' <summary>
    ''' Event signatures raised by a case. Most use the sender/EventArgs pattern, while a few pass
    ''' the case itself, a judge assignment history with an assigned flag, a progress message and
    ''' number, a location string, docket-added arguments or a reopen record.
    ''' </summary>
    Public Delegate Sub AddPartialPaymentFeeEventHandler(pcCase As cCase)
    Public Delegate Sub LateFeePaidEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub JudgeAssignedReason_ChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub StartProgressEventHandler(message As String, number As Integer)
    Public Delegate Sub JudgeChangedEventHandler(sender As cCaseJudgeAssignmentHistory, assigned As Boolean)
    Public Delegate Sub CaseRefreshedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub BookingNumberAndLookupChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub MyCaseStyleChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub RecusalText_ChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub FirstDefendantDLNumberChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub D6ClearedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub CaseFileLocation_ChangedEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub CaseFileLocation_Changed2EventHandler(location As String, e As EventArgs)
    Public Delegate Sub TCATSFlags_ChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub IncrementConsolidationEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub DocketCreatedEventHandler(sender As Object, e As DocketAddedEventArgs)


    Public Delegate Sub CaseReopenedEventHandler(sender As cCaseReopen, e As EventArgs)


    ''' <summary>
    ''' Two choices for a consolidation's docket date, with fixed integer values 0 and 1.
    ''' </summary>
    Public Enum ConsolidationDocketdate
        Original = 0
        Today = 1
    End Enum

    ''' <summary>
    ''' OffenseDate starts at 1, so CaseOpenDate is 2 and CurrentDate is 3, and no member has the
    ''' value 0 that an unassigned variable of this type would hold.
    ''' </summary>
    Private Enum eJuvenileBaseAgeOn
        OffenseDate = 1
        CaseOpenDate
        CurrentDate
    End Enum
End Class

<System.ComponentModel.Description("(tblJailBookingDocument table has no MS_Description Extended Property) - Collection of cJailBookingDocument objects for tblJailBookingDocument Table")> _
Public Class cJailBookingDocuments
    Inherits cBaseJailBookingDocuments

    ''' <summary>
    ''' Hands both arguments to the base class, which stores them only when they differ from the
    ''' shared database and globals.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Sub New()
        MyBase.New()
    End Sub
End Class

<System.ComponentModel.Description("(tblJailBookingDocument table has no MS_Description Extended Property) - Individual Row Class for the tblJailBookingDocument Table")> _
Public Class cJailBookingDocument
    Inherits cBaseJailBookingDocument

    ''' <summary>
    ''' Get fetches from the database only while the cached field is Nothing. If the row has no
    ''' blob, the fetch returns False and Get returns Nothing, so each later read queries again. Set
    ''' only replaces the cache and writes nothing to the database.
    ''' </summary>
    Public Property ImageBlobBytes As Byte()
        Set(ByVal value As Byte())
            _ImageBlobBytes = value
        End Set
        Get
            If _ImageBlobBytes Is Nothing Then GetImageBlobBytes()
            Return _ImageBlobBytes
        End Get
    End Property

    Private _ImageBlobBytes As Byte() = Nothing

    ''' <summary>
    ''' Reading ImageBlobBytes here can trigger the lazy database fetch, and a Nothing result makes
    ''' the MemoryStream constructor throw ArgumentNullException.
    ''' </summary>
    Public Function GetImageBlobStream() As System.IO.MemoryStream
        Return (New System.IO.MemoryStream(Me.ImageBlobBytes))
    End Function

    ''' <summary>
    ''' Returns True once the blob is cached. It returns False when the blob is null or empty, or
    ''' when either query fails. The exceptions built on those paths are never thrown, so callers
    ''' learn of a failure only through the False result.
    ''' </summary>
    Public Function GetImageBlobBytes() As Boolean
        Try
            If ImageBlobBytesExist() Then
                ' The length check runs first, so a null column is reported as missing rather than
                ' failing inside DirectCast to Byte().
                _ImageBlobBytes = DirectCast(_DB.ExecuteScalar("Select ImageBlob from tblJailBookingDocument WITH (NOLOCK) where JailBookingDocumentID = " & Me.JailBookingDocumentID.ToString), Byte())
            Else
                Dim ex As New Exception("The field ImageBlob for tblJailBookingDocument.ID = " & Me.JailBookingDocumentID & " is null.")
                Return False
            End If
            Return True
        Catch oExcept As Exception
            Dim ex As New Exception("Could not retrieve ImageBlob for tblJailBookingDocument = " & Me.JailBookingDocumentID & ".  Error: " & oExcept.Message, oExcept)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ISNULL turns a null blob into length 0, so both a null and a zero-length blob give False.
    ''' Errors are rewrapped as ApplicationException, which GetImageBlobBytes catches and turns into
    ''' False.
    ''' </summary>
    Private Function ImageBlobBytesExist() As Boolean
        Dim i As Integer
        Try
            i = DirectCast(_DB.ExecuteScalar("Select ISNULL(datalength(ImageBlob),0) as Length from tblJailBookingDocument WITH (NOLOCK) where JailBookingDocumentID = " & Me.JailBookingDocumentID.ToString), Integer)
            Return (i > 0)
        Catch oExcept As Exception
            Throw New ApplicationException(oExcept.Message, oExcept)
        End Try
    End Function

    ''' <summary>
    ''' An ID of 0 or less means the row has not been inserted yet, so it is saved first to give the
    ''' UPDATE a row to target. The blob goes through a binary parameter sized to the array, so a
    ''' 2048-byte image sets Size to 2048. The extension is saved only after the blob write
    ''' succeeds. Any failure, including in Save, is rethrown as ApplicationException with a
    ''' prefixed message.
    ''' </summary>
    Private Sub SaveBlobToDataBase(pBytes() As Byte, Ext As String)
        Dim oParameter As DbParameter
        Try
            If Me.JailBookingDocumentID <= 0 Then
                Save()
            End If
            Using oCommand As DbCommand = _DB.GetCommand("UPDATE tblJailBookingDocument SET ImageBlob = @image WHERE JailBookingDocumentID = " & Me.JailBookingDocumentID.ToString)
                oParameter = _DB.Param("@image", pBytes, DbType.Binary)
                oParameter.Size = pBytes.Length
                oParameter.Value = pBytes
                oCommand.Parameters.Add(oParameter)
                _DB.ExecuteNonQuery(oCommand)
            End Using
            Me.Extension = Ext
            Me.Save()
        Catch oExcept As Exception
            Throw New ApplicationException("Could not save image to database: " & oExcept.Message, oExcept)
        End Try
    End Sub

    Public Sub SaveImage(ByVal ba() As Byte, ByVal Ext As String)
        SaveBlobToDataBase(ba, Ext)
    End Sub
    ''' <summary>
    ''' Takes the extension from the path and trims spaces and leading dots, so "scan.PDF" gives
    ''' "PDF" and a path with no extension gives an empty string. The row is saved with this
    ''' extension before the file is read, so it keeps the ID and extension even if reading the file
    ''' fails.
    ''' </summary>
    Public Sub SaveImage(ByVal file As String)
        Dim strExt As String = (System.IO.Path.GetExtension(file) & "").Trim.TrimStart(New Char() {"."c})
        Me.Extension = strExt
        Me.Save()
        SaveBlobToDataBase(System.IO.File.ReadAllBytes(file), strExt)
    End Sub
    Public Sub SaveImage(ms As System.IO.MemoryStream, Ext As String)
        SaveBlobToDataBase(ms.ToArray, Ext)
    End Sub
    ''' <summary>
    ''' Reads the whole stream from its start into an array sized to its length. The loop is needed
    ''' because Read may return fewer bytes than requested. If Read hits end of file early, the rest
    ''' of the array stays zero. A zero-length stream gives an empty array, and a length beyond the
    ''' Integer range makes CInt overflow.
    ''' </summary>
    Public Sub SaveImage(ByVal fs As System.IO.FileStream, Ext As String)
        Dim ba(CInt(fs.Length - 1)) As Byte
        Dim nbytes, nOffset As Integer
        nbytes = CInt(fs.Length)
        nOffset = 0
        fs.Seek(0, IO.SeekOrigin.Begin)
        Do While nbytes > 0
            Dim n As Integer = fs.Read(ba, nOffset, nbytes) ' read returns 0 if eof
            If n = 0 Then
                Exit Do
            End If
            nOffset += n
            nbytes -= n
        Loop
        nbytes = ba.Length
        SaveBlobToDataBase(ba, Ext)
    End Sub

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class

<Serializable(), FENRIZATableInfo("tblJailBookingDocument", "(tblJailBookingDocument table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.CollectionClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cJailBookingDocument", CollectionClassName:="cJailBookingDocuments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cJailBookingDocument objects for tblJailBookingDocument Table - (tblJailBookingDocument table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseJailBookingDocuments
    Inherits FENRIZABaseClassCollection(Of cJailBookingDocument)
    ''' <summary>
    ''' Stays Nothing when no globals, or the shared globals, were passed, which makes GlobalClass
    ''' return CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Init runs only after the optional globals and database have been assigned.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then : _GlobalClass = pGlobal : End If
        ' The database field is set only for a non-shared, non-null database. Otherwise it keeps
        ' whatever the base constructor gave it.
        If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then : _DB_ = pDB : End If
        Init()
    End Sub

    Sub New()
        MyBase.New()
        Init()
    End Sub

    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the PK_tblJailBookingDocument index on the JailBookingDocumentID column (PRIMARY KEY)"), IndexInfoItem("PK_tblJailBookingDocument", "", True, True, True, "tblJailBookingDocument", "JailBookingDocumentID")> _
    Public Overridable Function LoadByJailBookingDocumentID(ByVal pJailBookingDocumentID As Integer) As Integer
        Dim CommandText As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE JailBookingDocumentID = @JailBookingDocumentID"
        Dim cmd As DbCommand = _DB.GetCommand(CommandText)
        cmd.Parameters.Add(_DB.Param("@JailBookingDocumentID", pJailBookingDocumentID))
        LoadByJailBookingDocumentID = Me.Load(cmd)
        cmd.Dispose()
    End Function

    <System.ComponentModel.Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the PK_tblJailBookingDocument index on the JailBookingDocumentID column (PRIMARY KEY)")> _
    Public Overridable Function GetByJailBookingDocumentID(ByVal pJailBookingDocumentID As Integer) As cJailBookingDocument
        Return (Me.GetItemByFieldValue("JailBookingDocumentID", pJailBookingDocumentID))
    End Function

    ''' <summary>
    ''' Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <ForeignKeyTable("tblJailBookingDocument", "JailBookingID", "tblJailBookingDocument", "JailBookingID", ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property ParentJailBooking() As cJailBooking
        Get
            Return (_FKP_JailBooking)
        End Get
        Set(ByVal value As cJailBooking)
            _FKP_JailBooking = value
        End Set
    End Property
    Protected _FKP_JailBooking As cJailBooking = Nothing

    ''' <summary>
    ''' The base class is disposed first, and then the parent booking and globals references are
    ''' dropped so this collection no longer holds them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._FKP_JailBooking = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
