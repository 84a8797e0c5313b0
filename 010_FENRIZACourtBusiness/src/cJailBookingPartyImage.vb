Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

' ReSharper disable once CheckNamespace
<Description("(tblJailBookingPartyImage table has no MS_Description Extended Property) - Collection of cJailBookingPartyImage objects for tblJailBookingPartyImage Table")>
Public Class cJailBookingPartyImages
    Inherits cBaseJailBookingPartyImages


    Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB,pGlobal)
    End Sub
    
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    
End Class

<Description("(tblJailBookingPartyImage table has no MS_Description Extended Property) - Individual Row Class for the tblJailBookingPartyImage Table")>
Public Class cJailBookingPartyImage
    Inherits cBaseJailBookingPartyImage

  
#Region "Blob Handling"

    ''' <summary>
    ''' Nothing means the image is not loaded yet, so the getter fetches it on first access.
    ''' </summary>
    Private _ImageBlobBytes As Byte() = Nothing

    ''' <summary>
    ''' Gets or Sets the bytes for the blob, the GET will retrieve the bytes from the database if they are not already loaded.
    ''' </summary>
    Public Property ImageBlobBytes() As Byte()
        Get
            'If the bytes are null, try to get them from the DB
            If _ImageBlobBytes Is Nothing Then GetImageBlobBytes()
            'Return what we got
            Return _ImageBlobBytes
        End Get
        Set(ByVal value As Byte())
            ' Setting the bytes only changes the cached copy; SaveImage is what writes to the
            ' database.
            _ImageBlobBytes = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a memory stream of the ImageBlob, only loads if it is not yet loaded.
    ''' </summary>
    Public Function GetImageBlobStream() As System.IO.MemoryStream
        ' If no image could be loaded, ImageBlobBytes is Nothing and the MemoryStream constructor
        ' throws ArgumentNullException.
        Return New System.IO.MemoryStream(ImageBlobBytes)
    End Function

    ''' <summary>
    ''' This will load the Byte() of the ImageBlob field.  this loads the byte array for the image, returns 
    ''' TRUE if successful, false means blobbytes() has 0 length since it did not load. (should only be used internally, 
    ''' use ImageBlobBytes property for access
    ''' </summary>
    Public Function GetImageBlobBytes() As Boolean

        Try
            If ImageBlobBytesExist() = True Then
                ' The length check runs first, so a null or empty blob never replaces
                ' _ImageBlobBytes and the getter queries the database again on every later access.
                _ImageBlobBytes = _DB.ExecuteScalar("Select ImageBlob from tblJailBookingPartyImage WITH (NOLOCK) where JailBookingPartyImageID = " & JailBookingPartyImageID)
            Else
                Dim X As New Exception("The field ImageBlob for tblJailBookingPartyImage.ID = " & JailBookingPartyImageID & " is null.")
                Return False
            End If
            Return True

        Catch ex As Exception
            GlobalClass.LogMessage("Could not retrieve ImageBlob for tblJailBookingPartyImage = " & JailBookingPartyImageID & ".  Error: " & ex.Message, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True if the image in the database has a length greater than zero
    ''' </summary>
    Private Function ImageBlobBytesExist() As Boolean
        Dim sql As String
        Dim Len As Integer
        Dim rv As Boolean = False
        Try
            ' ISNULL turns a null blob into length 0, so a missing image reads as False rather
            ' than failing the cast.
            sql = "Select ISNULL(datalength(ImageBlob),0) as Length from tblJailBookingPartyImage WITH (NOLOCK) where JailBookingPartyImageID = " & JailBookingPartyImageID
            Len = DirectCast(_DB.ExecuteScalar(sql), Integer)
            rv = Len > 0
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
        Return rv
    End Function

    ''' <summary>
    ''' This saves the byte() COMPLETELY which removes all of the old data.
    ''' </summary>
    ''' <param name="pBytes"></param>
    Private Sub SaveBlobToDataBase(ByVal pBytes As Byte(), Ext As String)

        Try
            'If we don't have an ID yet, save the record first
            If Not (JailBookingPartyImageID > 0) Then Save()

            ' The WHERE clause needs a real ID, which is why an unsaved record is saved above
            ' first; with ID 0 the update would match no row.
            Using cmd As System.Data.Common.DbCommand = _DB.GetCommand("UPDATE tblJailBookingPartyImage SET ImageBlob = @image WHERE JailBookingPartyImageID = " & JailBookingPartyImageID)

                'create the ado.net parameter and add it to the cmd object.
                Dim param As System.Data.Common.DbParameter = _DB.Param("@image", pBytes, DbType.Binary)
                ' Size is set to the full array length so the whole image is sent. A Nothing array
                ' fails here and surfaces as the ApplicationException below.
                param.Size = pBytes.Length
                param.Value = pBytes
                cmd.Parameters.Add(param)

                'execute the update command without a query 
                _DB.ExecuteNonQuery(cmd)
            End Using

            ' The extension is only set after the blob update succeeds, and Save persists it. A
            ' new record is therefore saved twice, once for the ID and once here.
            Extension = Ext
            Save()
        Catch ex As Exception
            Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
        End Try
    End Sub

    Public Sub SaveImage(ByVal ba As Byte(), Ext As String)
        SaveBlobToDataBase(ba, Ext)
    End Sub

    Public Sub SaveImage(ByVal file As String)

        'MUST HAVE EXTENSION
        Dim Ext As String = System.IO.Path.GetExtension(file)
        ' GetExtension gives an empty string for a name without an extension, and an empty
        ' extension is then stored.
        If Ext Is Nothing Then Ext = ""

        'Now remove the . before it.
        Ext = Ext.Trim.TrimStart("."c)

        'First attempt to save the record.
        Me.Extension = Ext
        ' The record and extension are saved before the file is read, so if ReadAllBytes throws,
        ' the row stays saved without an image.
        Me.Save()
        SaveBlobToDataBase(System.IO.File.ReadAllBytes(file), Ext)

    End Sub
    
    Public Sub SaveImage(ByVal ms As System.IO.MemoryStream, Ext As String)
        ' ToArray copies the whole stream contents, regardless of the current Position.
        SaveBlobToDataBase(ms.ToArray, Ext)
    End Sub

    ''' <summary>
    ''' The array is sized from fs.Length, so a zero-length file gives an empty array. The stream is
    ''' read from its start whatever its current position is. If the stream ends early, the unread
    ''' tail stays zero-filled and is still saved.
    ''' </summary>
    Public Sub SaveImage(ByVal fs As System.IO.FileStream, Ext As String)
        'Get bytes
        Dim bytes(CInt(fs.Length - 1)) As Byte

        Dim totalBytesToDownload As Integer = CInt(fs.Length)
        Dim bytesRead As Integer = 0
        Dim blockSize As Integer = 0

        'Set the position to the beginning
        fs.Seek(0, System.IO.SeekOrigin.Begin)

        'keep reading until we've read the entire file.
        While totalBytesToDownload > 0
            'Read the next chunk of bytes.
            blockSize = fs.Read(bytes, bytesRead, totalBytesToDownload)

            'If 0 characters are read, we've run out to read, exit
            If blockSize = 0 Then
                Exit While
            End If

            'Add the read bytes to total bytes read
            bytesRead += blockSize

            'decrement totalbytes to download by the bytes just read.
            totalBytesToDownload = totalBytesToDownload - blockSize
        End While

        'This tells us the real length the byte array should be.
        totalBytesToDownload = bytes.Length

        SaveBlobToDataBase(bytes, Ext)

    End Sub

#End Region


    Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB,pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class

#Region "Base Classes"

' ReSharper disable once CheckNamespace
<Serializable()> _
<FENRIZATableInfo("tblJailBookingPartyImage", "(tblJailBookingPartyImage table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cJailBookingPartyImage", CollectionClassName:="cJailBookingPartyImages", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cJailBookingPartyImage objects for tblJailBookingPartyImage Table - (tblJailBookingPartyImage table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseJailBookingPartyImages
    Inherits FENRIZABaseClassCollection(Of cJailBookingPartyImage)

    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_JailBooking As cJailBooking = Nothing

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' With no global object of its own, the collection uses the shared one.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global object is kept only when it differs from the shared one, so GlobalClass falls
        ' back to GlobalsShared otherwise.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule applies to the database: the shared or a missing database leaves _DB_ as
        ' the base constructor set it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblJailBookingPartyImage index on the JailBookingPartyImageID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pJailBookingPartyImageID">JailBookingPartyImageID - PRIMARY KEY, HINDEX</param>
    ''' <returns>Integer - Number of records loaded</returns>
    '''
    '''<Index clustered="True" primary="True" name="PK_tblJailBookingPartyImage" unique="True">
    '''  <IndexField name="JailBookingPartyImageID" />
    '''</Index>
    <IndexInfoItem("PK_tblJailBookingPartyImage", "", True, True, True, "tblJailBookingPartyImage", "JailBookingPartyImageID")>
    <Description("Load a collection based on the PK_tblJailBookingPartyImage index on the JailBookingPartyImageID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByJailBookingPartyImageID(ByVal pJailBookingPartyImageID As Integer) As Integer
        Dim cmd As System.Data.Common.DbCommand = Nothing
        ' Table and field names are built into the text, while the key value goes in as a
        ' parameter.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE JailBookingPartyImageID = @JailBookingPartyImageID"
        cmd = _DB.GetCommand(sql)
        cmd.Parameters.Add(_DB.Param("@JailBookingPartyImageID", pJailBookingPartyImageID))
        ' Load returns the number of rows loaded, which becomes this function's result.
        LoadByJailBookingPartyImageID = Load(cmd)
        cmd.Dispose()
    End Function

    '''<Index clustered="True" primary="True" name="PK_tblJailBookingPartyImage" unique="True">
    '''  <IndexField name="JailBookingPartyImageID" />
    '''</Index>
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblJailBookingPartyImage index on the JailBookingPartyImageID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pJailBookingPartyImageID">JailBookingPartyImageID - PRIMARY KEY, HINDEX</param>
    ''' <returns>A populated object or Nothing</returns>
    <Description("Get an object in this collection based on the PK_tblJailBookingPartyImage index on the JailBookingPartyImageID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByJailBookingPartyImageID(ByVal pJailBookingPartyImageID As Integer) As cJailBookingPartyImage
        GetByJailBookingPartyImageID = GetItemByFieldValue("JailBookingPartyImageID", pJailBookingPartyImageID)
    End Function

    ''' <summary>
    ''' Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent
    ''' from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>  
    <ForeignKeyTable("tblJailBookingPartyImage", "JailBookingID", "tblJailBookingPartyImage", "JailBookingID", ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Category("ForeignKeyParent")> _
    <Browsable(False)> _
    <ListBindable(False)> _
    <Bindable(False)> _
    Public Overridable Property ParentJailBooking As cJailBooking
        Get
            Return _FKP_JailBooking
        End Get
        Set(ByVal Value As cJailBooking)
            _FKP_JailBooking = Value
        End Set
    End Property

    ''' <summary>
    '''1. Remove all references to ForeignKey Parent Objects
    '''2. Remove the reference to the Global class
    ''' </summary>
    ''' <param name="disposing"></param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and then the parent booking and the global object are
        ' released so this collection no longer keeps them alive.
        MyBase.Dispose(disposing)

        _FKP_JailBooking = Nothing
        _GlobalClass = Nothing

    End Sub
End Class


#End Region
