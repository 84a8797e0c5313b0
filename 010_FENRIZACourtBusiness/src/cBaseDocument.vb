' Defines the abstract row object for one tblDocument record. It keeps one protected field per
' column and exposes each through a property whose setter compares, length-checks string input,
' reports the change through ValueChanged and, for most columns, raises a matching change event
' unless _bSuppressDirty is set. Construction keeps a database and global context only when they
' differ from the shared CourtDataLayer instances, and GlobalClass falls back to the shared global
' when none was kept. Two read-only child properties lazily load the signature and endorsement
' rows keyed by DocumentID, link them back to this item and cache them until DocumentID changes or
' the object is disposed. The DBColumn, ForeignKeyTable and FENRIZATableInfo attributes carry the
' column, relation and table metadata next to the members they describe.
#Region " Imports "

Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

#End Region

#Region " School.DAL "

#Region " Base Classes "

''' <summary>
''' Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.
''' </summary>
''' <remarks>Individual Row Class for the tblDocument Table</remarks>
<Serializable(), _
 FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblDocument", _
     "Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.", _
     FENRIZATableInfo.eClassType.TypeRow, _
     FENRIZATableInfo.eCollectionOrItem.TypeItem, _
     ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocument", CollectionClassName:="cDocuments", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
    Category("Foreign Parents"), _
    Description("Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images. - Individual Row Class for the tblDocument Table")> _
Public MustInherit Class cBaseDocument
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a global context only when the constructor was given one other than
    ''' CourtDataLayer.GlobalsShared. Nothing here means "use the shared instance". The child
    ''' collections below receive this raw field, not the resolved GlobalClass value, so they also
    ''' get Nothing in that case.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Reads CourtDataLayer.GlobalsShared on every call when no context was kept. An item
            ' built without a context, or with the shared one, therefore follows whatever that
            ' shared reference holds at the moment of each read.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
    End Property

#Region " Constructor "

    ''' <summary>
    ''' Passes the database to the base constructor first. It then decides which contexts this item
    ''' keeps for itself, and calls Init only after both are settled, so Init and any override of it
    ''' see the final choice.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing Nothing or the shared global leaves _GlobalClass at Nothing, so GlobalClass
        ' falls back to the shared object. Any other cGlobal is kept and takes precedence over the
        ' shared one for this item.
        If Not (pGlobal Is Nothing) AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' This runs after MyBase.New has already received pDB. _DB_ is assigned here only for a
        ' database other than CourtDataLayer.DataBaseShared. When pDB is the shared database or
        ' Nothing, the field keeps whatever value the base constructor left in it.
        If Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso Not (pDB Is Nothing) Then _DB_ = pDB

        ' Init runs last so that it operates on an item whose database and global fields are
        ' already in their final state.
        Init()
    End Sub

    ''' <summary>
    ''' This constructor implicitly runs the base class's parameterless constructor and assigns
    ''' neither _DB_ nor _GlobalClass. The item therefore relies on the shared contexts unless those
    ''' fields are set later.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Calling MyBase.Init first lets the base class finish its own initialisation before
    ''' _HasChildTable is switched on, so the flag is True when Init returns. It is set because this
    ''' row owns the two child collections declared near the end of the class.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

#End Region

#Region " Parent Collection "

    <Browsable(False), _
    Bindable(False), _
    ListBindable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentDocuments() As cDocuments
        Get
            ' Returns the base class's ParentCollection typed as cDocuments. When the item belongs
            ' to no collection, the result is Nothing.
            Return Me.ParentCollection
        End Get
    End Property

#End Region

#Region " Class Field Variables "

    ''' <summary>
    ''' Every field starts at its type's empty value: 0, False, String.Empty, or Date.MinValue for
    ''' the Date fields initialised to Nothing. None of them starts at the database default text
    ''' written in the DBColumn attributes, so a new, unsaved row reports DocumentID 0.
    ''' </summary>
    Protected _DocumentID As Int32 = 0
    Protected _SourceTableName As String = String.Empty
    Protected _SourceTableID As Int32 = 0
    Protected _DocumentShare As String = String.Empty
    Protected _DocumentPath As String = String.Empty
    Protected _DocumentExtension As String = String.Empty
    Protected _DocumentSequence As Int32 = 0
    Protected _PageSequence As Int32 = 0
    Protected _OriginalDocumentShare As String = String.Empty
    Protected _OriginalDocumentPath As String = String.Empty
    Protected _OriginalDocumentExtension As String = String.Empty
    Protected _eRecordID As Int32 = 0
    Protected _HidePage As Boolean = False
    Protected _DocumentDescription As String = String.Empty
    Protected _BatchMode As Int32 = 0
    Protected _AppealID As Int32 = 0
    ''' <summary>
    ''' For a Date, Nothing is Date.MinValue (midnight, 1 January of year 1). An unset QCDate,
    ''' VerifyDate, CreateDate, ModifyDate or FileDate therefore differs from any real date, and
    ''' assigning any other date to a fresh item is recorded as a change.
    ''' </summary>
    Protected _QCDate As Date = Nothing
    Protected _QCByUserID As Int32 = 0
    Protected _VerifyDate As Date = Nothing
    Protected _VerifyByUserID As Int32 = 0
    Protected _RedactStatus As Int32 = 0
    Protected _RedactID As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Starts at Date.MinValue, not the current time. The "(getdate())" text in the CreateDate
    ''' attribute is not applied to this field by any code in this class.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    Protected _Recognized As Boolean = False
    Protected _FileDate As Date = Nothing
    Protected _ImageStamped As Boolean = False
    Protected _ImageType As String = String.Empty
    Protected _BadImage As Boolean = False
    Protected _FiledByUserID As Int32 = 0
    Protected _CertificationStamped As Boolean = False
    Protected _Conformance As String = String.Empty
    Protected _OCRed As Boolean = False
    Protected _PageCount As Int32 = 0
    Protected _HiddenPages As String = String.Empty

#End Region

#Region " Identity Property "

    ''' <summary>
    ''' ID reads and writes _DocumentID directly and bypasses the DocumentID setter. Assigning
    ''' through ID calls no ValueChanged, raises no DocumentIDChanged and keeps the child caches.
    ''' For example, with signatures already loaded for document 7, setting ID = 12 still returns
    ''' the rows of 7; assigning DocumentID = 12 afterwards is then a no-op, because the value
    ''' already matches.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _DocumentID
        End Get
        Set(ByVal Value As Integer)
            _DocumentID = Value
        End Set
    End Property

#End Region

#Region " Property Changed Events "
    ''' <summary>
    ''' The setters below raise these events after the new value is stored, passing this item as
    ''' sender and EventArgs.Empty. An event is skipped while _bSuppressDirty is True, but
    ''' ValueChanged has still been called by that point, so suppressing events does not suppress
    ''' change tracking.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentID"" property changes.")> Public Event DocumentIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""SourceTableName"" property changes.")> Public Event SourceTableNameChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""SourceTableID"" property changes.")> Public Event SourceTableIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentShare"" property changes.")> Public Event DocumentShareChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentPath"" property changes.")> Public Event DocumentPathChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentExtension"" property changes.")> Public Event DocumentExtensionChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentImage"" property changes.")> Public Event DocumentImageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentSequence"" property changes.")> Public Event DocumentSequenceChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PageSequence"" property changes.")> Public Event PageSequenceChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalDocumentShare"" property changes.")> Public Event OriginalDocumentShareChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalDocumentPath"" property changes.")> Public Event OriginalDocumentPathChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalDocumentExtension"" property changes.")> Public Event OriginalDocumentExtensionChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalDocumentImage"" property changes.")> Public Event OriginalDocumentImageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""eRecordID"" property changes.")> Public Event eRecordIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""HidePage"" property changes.")> Public Event HidePageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DocumentDescription"" property changes.")> Public Event DocumentDescriptionChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BatchMode"" property changes.")> Public Event BatchModeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AppealID"" property changes.")> Public Event AppealIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""QCDate"" property changes.")> Public Event QCDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""QCByUserID"" property changes.")> Public Event QCByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""VerifyDate"" property changes.")> Public Event VerifyDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""VerifyByUserID"" property changes.")> Public Event VerifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RedactStatus"" property changes.")> Public Event RedactStatusChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RedactID"" property changes.")> Public Event RedactIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Recognized"" property changes.")> Public Event RecognizedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FileDate"" property changes.")> Public Event FileDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ImageStamped"" property changes.")> Public Event ImageStampedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ImageType"" property changes.")> Public Event ImageTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BadImage"" property changes.")> Public Event BadImageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FiledByUserID"" property changes.")> Public Event FiledByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CertificationStamped"" property changes.")> Public Event CertificationStampedChanged As EventHandler
#End Region

#Region " DBColumn Fields "

#Region " DocumentID "

    ''' <summary>
    ''' Primary key/identity ID field for tblDocument.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, DefaultValue:="", _
        ColumnName:="DocumentID", _
        Description:="Primary key/identity ID field for tblDocument.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Primary key/identity ID field for tblDocument.")> _
    Public Overridable Property DocumentID() As Int32
        Get
            Return _DocumentID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the value already held is a no-op: nothing is recorded, no event
            ' fires, and the child caches are kept.
            If _DocumentID <> Value Then
                ' Dropping the cached signatures and endorsements makes the next read of either
                ' query under the new key instead of returning rows loaded for the old one.
                _FKT_DocumentSignatures = Nothing
                _FKT_DocumentEndorsements = Nothing

                ' ValueChanged is called before the field is overwritten, so it receives the
                ' outgoing value as its second argument. For a change from 7 to 12, it receives
                ' ("DocumentID", 7, 12).
                Me.ValueChanged("DocumentID", _DocumentID, Value)
                _DocumentID = Value
                ' Handlers run synchronously after the field has been updated. A handler that
                ' reads DocumentID in the example above sees 12, not 7.
                If Not _bSuppressDirty Then RaiseEvent DocumentIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " SourceTableName "

    ''' <summary>
    ''' Source table name this image belongs to.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="SourceTableName", _
        Description:="Source table name this image belongs to.", _
        MaxLength:=50, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Source table name this image belongs to.")> _
    Public Overridable Property SourceTableName() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal Value As String)
            ' The equality test compares the incoming text as given, before trimming. VB string
            ' comparison treats Nothing as equal to an empty string. Assigning Nothing while the
            ' field is empty is therefore a no-op, but assigning it over a non-empty name reaches
            ' Value.Length below and throws a NullReferenceException.
            If _SourceTableName <> Value Then
                ' The length is checked on the untrimmed value. A 52-character value whose last
                ' two characters are spaces is rejected even though it would store as 50
                ' characters, while a value of exactly 50 passes. The exception carries the value,
                ' the limit of 50, the table name from GetTableName and the name of this setter
                ' obtained by reflection.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ' ValueChanged receives the value before trimming, while the field stores the
                ' trimmed form. For an input of "tblCase  ", the change is recorded with its
                ' trailing spaces, but SourceTableName then returns "tblCase".
                Me.ValueChanged("SourceTableName", _SourceTableName, Value)
                ' Trimming happens after the inequality test. Re-assigning " tblCase" over a
                ' stored "tblCase" therefore counts as a change: ValueChanged is called and the
                ' event fires even though the stored text ends up the same.
                _SourceTableName = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " SourceTableID "

    ''' <summary>
    ''' Primary key value of source table this image belongs to.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="SourceTableID", _
        Description:="Primary key value of source table this image belongs to.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False, _
        Unsigned:=True), _
        Category("Database Fields"), _
        Description("Primary key value of source table this image belongs to.")> _
    Public Overridable Property SourceTableID() As Int32
        Get
            Return _SourceTableID
        End Get
        Set(ByVal Value As Int32)
            ' SourceTableName and SourceTableID together name the row this document is attached
            ' to. Each has its own setter, and neither setter reads the other or checks that the
            ' pair points to an existing row.
            If _SourceTableID <> Value Then
                If Value < 0 Then
                End If

                Me.ValueChanged("SourceTableID", _SourceTableID, Value)
                _SourceTableID = Value
                If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " DocumentShare "

    ''' <summary>
    ''' Document Share of Working Image. 
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="DocumentShare", _
        Description:="Document Share of Working Image. ", _
        MaxLength:=255, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Document Share of Working Image. ")> _
    Public Overridable Property DocumentShare() As String
        Get
            Return _DocumentShare
        End Get
        Set(ByVal Value As String)
            If _DocumentShare <> Value Then
                ' The exception is thrown before ValueChanged and before the field is touched. A
                ' rejected assignment therefore leaves both the stored share and the change record
                ' exactly as they were, and raises no event.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("DocumentShare", _DocumentShare, Value)
                _DocumentShare = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent DocumentShareChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " DocumentPath "

    ''' <summary>
    ''' UNC path of where the working document is located on the network.  If the image is stored in the database this field will be blank.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="DocumentPath", _
        Description:="UNC path of where the working document is located on the network.  If the image is stored in the database this field will be blank.", _
        MaxLength:=255, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("UNC path of where the working document is located on the network.  If the image is stored in the database this field will be blank.")> _
    Public Overridable Property DocumentPath() As String
        Get
            Return _DocumentPath
        End Get
        Set(ByVal Value As String)
            ' The setter does not check that DocumentShare and DocumentPath agree, or that the
            ' path exists on the network. It only bounds the length at 255 and trims surrounding
            ' spaces, so an empty path is accepted like any other value.
            If _DocumentPath <> Value Then
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("DocumentPath", _DocumentPath, Value)
                _DocumentPath = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent DocumentPathChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " DocumentExtension "

    ''' <summary>
    ''' Document extension type to indicate what type of document the working document is, i.e. TIF, PDF.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="DocumentExtension", _
        Description:="Document extension type to indicate what type of document the working document is, i.e. TIF, PDF.", _
        MaxLength:=100, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Document extension type to indicate what type of document the working document is, i.e. TIF, PDF.")> _
    Public Overridable Property DocumentExtension() As String
        Get
            Return _DocumentExtension
        End Get
        Set(ByVal Value As String)
            If _DocumentExtension <> Value Then
                ' The limit here is 100, not 255, so a 101-character value throws with 100
                ' reported as the maximum. Apart from trimming, no normalisation is done: a
                ' leading dot, if supplied, is stored as part of the extension.
                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("DocumentExtension", _DocumentExtension, Value)
                _DocumentExtension = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent DocumentExtensionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " DocumentSequence "

    ''' <summary>
    ''' Document sequence of the image/document.  This will allow multiple documents to be scanned for an item.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="DocumentSequence", _
        Description:="Document sequence of the image/document.  This will allow multiple documents to be scanned for an item.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Document sequence of the image/document.  This will allow multiple documents to be scanned for an item.")> _
    Public Overridable Property DocumentSequence() As Int32
        Get
            Return _DocumentSequence
        End Get
        Set(ByVal Value As Int32)
            ' No range or uniqueness check is made. Two documents for the same source row can hold
            ' the same sequence number, and this setter leaves ordering among them to the code
            ' that reads these values.
            If _DocumentSequence <> Value Then
                Me.ValueChanged("DocumentSequence", _DocumentSequence, Value)
                _DocumentSequence = Value
                If Not _bSuppressDirty Then RaiseEvent DocumentSequenceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " PageSequence "

    ''' <summary>
    ''' Page sequence within the document.  Tifs will be stored as single pages so this will indicate the order in which to display images within a document.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="PageSequence", _
        Description:="Page sequence within the document.  Tifs will be stored as single pages so this will indicate the order in which to display images within a document.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Page sequence within the document.  Tifs will be stored as single pages so this will indicate the order in which to display images within a document.")> _
    Public Overridable Property PageSequence() As Int32
        Get
            Return _PageSequence
        End Get
        Set(ByVal Value As Int32)
            ' The setter accepts any Int32, including 0 (the initial value) and negative numbers.
            ' Changing a page's sequence does not renumber other pages; each row's PageSequence is
            ' set on its own.
            If _PageSequence <> Value Then
                Me.ValueChanged("PageSequence", _PageSequence, Value)
                _PageSequence = Value
                If Not _bSuppressDirty Then RaiseEvent PageSequenceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " OriginalDocumentShare "

    ''' <summary>
    ''' Document Share of Original Image. 
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="OriginalDocumentShare", _
        Description:="Document Share of Original Image. ", _
        MaxLength:=255, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Document Share of Original Image. ")> _
    Public Overridable Property OriginalDocumentShare() As String
        Get
            Return _OriginalDocumentShare
        End Get
        Set(ByVal Value As String)
            If _OriginalDocumentShare <> Value Then
                ' The three Original* columns mirror the working-document share, path and
                ' extension. They have the same limits (255, 255, 100) and the same
                ' check-before-trim rule, and no code in this class copies values from one set to
                ' the other.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("OriginalDocumentShare", _OriginalDocumentShare, Value)
                _OriginalDocumentShare = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent OriginalDocumentShareChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " OriginalDocumentPath "

    ''' <summary>
    ''' UNC path of where the unredacted original document is located on the network.  If the image is stored in the database this field will be blank.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="OriginalDocumentPath", _
        Description:="UNC path of where the unredacted original document is located on the network.  If the image is stored in the database this field will be blank.", _
        MaxLength:=255, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("UNC path of where the unredacted original document is located on the network.  If the image is stored in the database this field will be blank.")> _
    Public Overridable Property OriginalDocumentPath() As String
        Get
            Return _OriginalDocumentPath
        End Get
        Set(ByVal Value As String)
            If _OriginalDocumentPath <> Value Then
                ' As with OriginalDocumentShare, the limit applies to the raw input. Surrounding
                ' spaces count toward the 255 characters even though they are removed when the
                ' value is stored.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("OriginalDocumentPath", _OriginalDocumentPath, Value)
                _OriginalDocumentPath = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent OriginalDocumentPathChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " OriginalDocumentExtension "

    ''' <summary>
    ''' Document extension type to indicate what type of document the original document is, i.e. TIF, PDF.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="OriginalDocumentExtension", _
        Description:="Document extension type to indicate what type of document the original document is, i.e. TIF, PDF.", _
        MaxLength:=100, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Document extension type to indicate what type of document the original document is, i.e. TIF, PDF.")> _
    Public Overridable Property OriginalDocumentExtension() As String
        Get
            Return _OriginalDocumentExtension
        End Get
        Set(ByVal Value As String)
            If _OriginalDocumentExtension <> Value Then
                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("OriginalDocumentExtension", _OriginalDocumentExtension, Value)
                _OriginalDocumentExtension = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent OriginalDocumentExtensionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " eRecordID "

    ''' <summary>
    ''' Link to tblErecord if this document has been electronically recorded to the Official Records
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="eRecordID", _
        Description:="Link to tblErecord if this document has been electronically recorded to the Official Records", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Link to tblErecord if this document has been electronically recorded to the Official Records")> _
    Public Overridable Property eRecordID() As Int32
        Get
            Return _eRecordID
        End Get
        Set(ByVal Value As Int32)
            ' The initial value is 0, which matches the "((0))" default text in the attribute. The
            ' setter accepts any number and performs no lookup of the linked record.
            If _eRecordID <> Value Then
                Me.ValueChanged("eRecordID", _eRecordID, Value)
                _eRecordID = Value
                If Not _bSuppressDirty Then RaiseEvent eRecordIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " HidePage "

    ''' <summary>
    ''' True/False flag to indicate whether or not to hide this page from the web.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="HidePage", _
        Description:="True/False flag to indicate whether or not to hide this page from the web.", _
        MaxLength:=1, _
        NativeType:="bit", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("True/False flag to indicate whether or not to hide this page from the web.")> _
    Public Overridable Property HidePage() As Boolean
        Get
            Return _HidePage
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean setters follow the same pattern. Toggling the flag True and then back to
            ' False records two changes and fires HidePageChanged twice, because each assignment
            ' differs from the value held at that moment.
            If _HidePage <> Value Then
                Me.ValueChanged("HidePage", _HidePage, Value)
                _HidePage = Value
                If Not _bSuppressDirty Then RaiseEvent HidePageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " DocumentDescription "

    ''' <summary>
    ''' Description for the document
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="('Court Document')", _
        ColumnName:="DocumentDescription", _
        Description:="Description for the document", _
        MaxLength:=150, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Description for the document")> _
    Public Overridable Property DocumentDescription() As String
        Get
            Return _DocumentDescription
        End Get
        Set(ByVal Value As String)
            If _DocumentDescription <> Value Then
                ' The attribute names "Court Document" as the database default, but the field
                ' starts as String.Empty and nothing in this class substitutes that default. A new
                ' item reads back an empty description until one is assigned, and descriptions
                ' longer than 150 characters before trimming are rejected.
                If Value.Length > 150 Then Throw New MaxLengthExceededException(Value, 150, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("DocumentDescription", _DocumentDescription, Value)
                _DocumentDescription = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent DocumentDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " BatchMode "

    ''' <summary>
    ''' 0 = Scan, 1 = QC, 2 = Verify, 3 = Docket, 4 = Complete, 5 = Finalize, 6 = Archive
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="BatchMode", _
        Description:="0 = Scan, 1 = QC, 2 = Verify, 3 = Docket, 4 = Complete, 5 = Finalize, 6 = Archive", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("0 = Scan, 1 = QC, 2 = Verify, 3 = Docket, 4 = Complete, 5 = Finalize, 6 = Archive")> _
    Public Overridable Property BatchMode() As Int32
        Get
            Return _BatchMode
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted and no order of stages is enforced. Moving from 0 straight to
            ' 6, or backwards from 4 to 1, is recorded exactly like a one-step advance, with a
            ' single ValueChanged call and one BatchModeChanged event.
            If _BatchMode <> Value Then
                Me.ValueChanged("BatchMode", _BatchMode, Value)
                _BatchMode = Value
                If Not _bSuppressDirty Then RaiseEvent BatchModeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " AppealID "

    ''' <summary>
    ''' The appeal ID from tblAppeal in which this document was used in the index for that appeal.  This is used in conjunction with the setting MultiAppealIndexType.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="AppealID", _
        Description:="The appeal ID from tblAppeal in which this document was used in the index for that appeal.  This is used in conjunction with the setting MultiAppealIndexType.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The appeal ID from tblAppeal in which this document was used in the index for that appeal.  This is used in conjunction with the setting MultiAppealIndexType.")> _
    Public Overridable Property AppealID() As Int32
        Get
            Return _AppealID
        End Get
        Set(ByVal Value As Int32)
            ' The initial value is 0. The attribute's DefaultValue is empty text here, unlike the
            ' "((0))" on neighbouring int columns, and the setter performs no lookup of the
            ' appeal.
            If _AppealID <> Value Then
                Me.ValueChanged("AppealID", _AppealID, Value)
                _AppealID = Value
                If Not _bSuppressDirty Then RaiseEvent AppealIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " QCDate "

    ''' <summary>
    ''' The last date/time this record was qc'd
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="QCDate", _
        Description:="The last date/time this record was qc'd", _
        MaxLength:=8, _
        NativeType:="datetime", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The last date/time this record was qc'd")> _
    Public Overridable Property QCDate() As Date
        Get
            Return _QCDate
        End Get
        Set(ByVal Value As Date)
            ' Setting QCDate does not touch QCByUserID or BatchMode, and neither of those setters
            ' sets QCDate. Recording a QC step takes separate assignments, and each raises its own
            ' event.
            If _QCDate <> Value Then
                Me.ValueChanged("QCDate", _QCDate, Value)
                _QCDate = Value
                If Not _bSuppressDirty Then RaiseEvent QCDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " QCByUserID "

    ''' <summary>
    ''' The user/party id that qc'd this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="QCByUserID", _
        Description:="The user/party id that qc'd this record", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The user/party id that qc'd this record")> _
    Public Overridable Property QCByUserID() As Int32
        Get
            Return _QCByUserID
        End Get
        Set(ByVal Value As Int32)
            If _QCByUserID <> Value Then
                Me.ValueChanged("QCByUserID", _QCByUserID, Value)
                _QCByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent QCByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " VerifyDate "

    ''' <summary>
    ''' The last date/time this record was verified
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="VerifyDate", _
        Description:="The last date/time this record was verified", _
        MaxLength:=8, _
        NativeType:="datetime", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The last date/time this record was verified")> _
    Public Overridable Property VerifyDate() As Date
        Get
            Return _VerifyDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time of day. Assigning the same day at a different time
            ' is a change, while assigning the identical DateTime is a no-op.
            If _VerifyDate <> Value Then
                Me.ValueChanged("VerifyDate", _VerifyDate, Value)
                _VerifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent VerifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " VerifyByUserID "

    ''' <summary>
    ''' The user/party id that verified this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="VerifyByUserID", _
        Description:="The user/party id that verified this record", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The user/party id that verified this record")> _
    Public Overridable Property VerifyByUserID() As Int32
        Get
            Return _VerifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' VerifyByUserID and VerifyDate are independent, like the QC pair. Assigning a user
            ' here leaves VerifyDate at whatever it held, Date.MinValue on a fresh item.
            If _VerifyByUserID <> Value Then
                Me.ValueChanged("VerifyByUserID", _VerifyByUserID, Value)
                _VerifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent VerifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " RedactStatus "

    ''' <summary>
    ''' 0 - None, 1 - In Process, 2 - Complete
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="RedactStatus", _
        Description:="0 - None, 1 - In Process, 2 - Complete", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("0 - None, 1 - In Process, 2 - Complete")> _
    Public Overridable Property RedactStatus() As Int32
        Get
            Return _RedactStatus
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted. RedactStatus and RedactID are separate columns with separate
            ' setters, and neither one reads or changes the other.
            If _RedactStatus <> Value Then
                Me.ValueChanged("RedactStatus", _RedactStatus, Value)
                _RedactStatus = Value
                If Not _bSuppressDirty Then RaiseEvent RedactStatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " RedactID "

    ''' <summary>
    ''' Primary Key from tblRedact
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="RedactID", _
        Description:="Primary Key from tblRedact", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Primary Key from tblRedact")> _
    Public Overridable Property RedactID() As Int32
        Get
            Return _RedactID
        End Get
        Set(ByVal Value As Int32)
            If _RedactID <> Value Then
                Me.ValueChanged("RedactID", _RedactID, Value)
                _RedactID = Value
                If Not _bSuppressDirty Then RaiseEvent RedactIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " CreateByUserID "

    ''' <summary>
    ''' The user/party id that created this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="CreateByUserID", _
        Description:="The user/party id that created this record", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The user/party id that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' The create and modify audit columns are plain settable properties in this class.
            ' Nothing here fills them automatically, and assigning them goes through ValueChanged
            ' and raises their events like any other column.
            If _CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " CreateDate "

    ''' <summary>
    ''' Date and Time of Record Creation
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="(getdate())", _
        ColumnName:="CreateDate", _
        Description:="Date and Time of Record Creation", _
        MaxLength:=8, _
        NativeType:="datetime", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Date and Time of Record Creation")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " ModifyByUserID "

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="ModifyByUserID", _
        Description:="Party ID that last modified this record.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " ModifyDate "

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="(getdate())", _
        ColumnName:="ModifyDate", _
        Description:="The last date/time this record was modified.", _
        MaxLength:=8, _
        NativeType:="datetime", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Assigning ModifyDate is itself tracked: it calls ValueChanged and raises
            ' ModifyDateChanged like any data column. A timestamp written onto the item therefore
            ' adds one more recorded change of its own.
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Recognized "

    ''' <summary>
    ''' Has the image been submitted to the OCR engine.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="Recognized", _
        Description:="Has the image been submitted to the OCR engine.", _
        MaxLength:=1, _
        NativeType:="bit", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Has the image been submitted to the OCR engine.")> _
    Public Overridable Property Recognized() As Boolean
        Get
            Return _Recognized
        End Get
        Set(ByVal Value As Boolean)
            ' The attribute's DefaultValue is empty text here, unlike the "((0))" on HidePage, but
            ' in memory both flags start False.
            If _Recognized <> Value Then
                Me.ValueChanged("Recognized", _Recognized, Value)
                _Recognized = Value
                If Not _bSuppressDirty Then RaiseEvent RecognizedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " FileDate "

    ''' <summary>
    ''' Date Document Was Filed with the Clerk
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="FileDate", _
        Description:="Date Document Was Filed with the Clerk", _
        MaxLength:=8, _
        NativeType:="datetime", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Date Document Was Filed with the Clerk")> _
    Public Overridable Property FileDate() As Date
        Get
            Return _FileDate
        End Get
        Set(ByVal Value As Date)
            ' The value is stored with its time of day, as the datetime column type allows. No
            ' truncation to a date happens here, so two filings on the same day at different times
            ' compare as different values.
            If _FileDate <> Value Then
                Me.ValueChanged("FileDate", _FileDate, Value)
                _FileDate = Value
                If Not _bSuppressDirty Then RaiseEvent FileDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " ImageStamped "

    ''' <summary>
    ''' Indicates if the image has been file stamped.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="ImageStamped", _
        Description:="Indicates if the image has been file stamped.", _
        MaxLength:=1, _
        NativeType:="bit", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Indicates if the image has been file stamped.")> _
    Public Overridable Property ImageStamped() As Boolean
        Get
            Return _ImageStamped
        End Get
        Set(ByVal Value As Boolean)
            ' ImageStamped and CertificationStamped are independent flags. Setting either one
            ' leaves the other unchanged, and each raises only its own event.
            If _ImageStamped <> Value Then
                Me.ValueChanged("ImageStamped", _ImageStamped, Value)
                _ImageStamped = Value
                If Not _bSuppressDirty Then RaiseEvent ImageStampedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " ImageType "

    ''' <summary>
    ''' Image Type for the Document
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="ImageType", _
        Description:="Image Type for the Document", _
        MaxLength:=255, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Image Type for the Document")> _
    Public Overridable Property ImageType() As String
        Get
            Return _ImageType
        End Get
        Set(ByVal Value As String)
            If _ImageType <> Value Then
                ' The same 255 limit and check-before-trim rule apply as for the share and path
                ' columns. ImageType and DocumentExtension are independent, and neither setter
                ' derives one from the other.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                Me.ValueChanged("ImageType", _ImageType, Value)
                _ImageType = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent ImageTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " BadImage "

    ''' <summary>
    ''' Scan Batch Bad image flag to indicate whether or not the user has determined that this image is bad or not.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="BadImage", _
        Description:="Scan Batch Bad image flag to indicate whether or not the user has determined that this image is bad or not.", _
        MaxLength:=1, _
        NativeType:="bit", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Scan Batch Bad image flag to indicate whether or not the user has determined that this image is bad or not.")> _
    Public Overridable Property BadImage() As Boolean
        Get
            Return _BadImage
        End Get
        Set(ByVal Value As Boolean)
            If _BadImage <> Value Then
                Me.ValueChanged("BadImage", _BadImage, Value)
                _BadImage = Value
                If Not _bSuppressDirty Then RaiseEvent BadImageChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " FiledByUserID "

    ''' <summary>
    ''' Captures who filed the actual document.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="FiledByUserID", _
        Description:="Captures who filed the actual document.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Captures who filed the actual document.")> _
    Public Overridable Property FiledByUserID() As Int32
        Get
            Return _FiledByUserID
        End Get
        Set(ByVal Value As Int32)
            ' FiledByUserID is separate from CreateByUserID. Assigning one never alters the other,
            ' so the filer and the creator of a row can differ.
            If _FiledByUserID <> Value Then
                Me.ValueChanged("FiledByUserID", _FiledByUserID, Value)
                _FiledByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent FiledByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " CertificationStamped "

    ''' <summary>
    ''' Flag to indicate whther or not a certification stamp has been applied.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="CertificationStamped", _
        Description:="Flag to indicate whther or not a certification stamp has been applied.", _
        MaxLength:=1, _
        NativeType:="bit", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Flag to indicate whther or not a certification stamp has been applied.")> _
    Public Overridable Property CertificationStamped() As Boolean
        Get
            Return _CertificationStamped
        End Get
        Set(ByVal Value As Boolean)
            If _CertificationStamped <> Value Then
                Me.ValueChanged("CertificationStamped", _CertificationStamped, Value)
                _CertificationStamped = Value
                If Not _bSuppressDirty Then RaiseEvent CertificationStampedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Conformance "

    ''' <summary>
    ''' PDF conformance level (should be PDFA)
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="Conformance", _
        Description:="PDF conformance level (should be PDFA)", _
        MaxLength:=20, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("PDF conformance level (should be PDFA)")> _
    Public Overridable Property Conformance() As String
        Get
            Return _Conformance
        End Get
        Set(ByVal Value As String)
            If _Conformance <> Value Then
                ' The 20-character limit applies to the untrimmed input. Padding around a short
                ' value counts toward the limit, so "  ABC  " uses 7 of the 20 characters even
                ' though "ABC" is what gets stored.
                If Value.Length > 20 Then Throw New MaxLengthExceededException(Value, 20, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)

                ' Conformance, OCRed, PageCount and HiddenPages record changes through
                ' ValueChanged but raise no change event, and the events region declares none for
                ' them. Code that listens for per-field events is not notified of changes to these
                ' four columns.
                Me.ValueChanged("Conformance", _Conformance, Value)
                _Conformance = Value.Trim
            End If
        End Set
    End Property

#End Region

#Region " OCRed "

    ''' <summary>
    ''' If document is a pdf and has OCR text in it.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, DefaultValue:="((0))", _
        ColumnName:="OCRed", _
        Description:="If document is a pdf and has OCR text in it.", _
        MaxLength:=1, _
        NativeType:="bit", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("If document is a pdf and has OCR text in it.")> _
    Public Overridable Property OCRed() As Boolean
        Get
            Return _OCRed
        End Get
        Set(ByVal Value As Boolean)
            If _OCRed <> Value Then
                Me.ValueChanged("OCRed", _OCRed, Value)
                _OCRed = Value
            End If
        End Set
    End Property

#End Region

#Region " PageCount "

    ''' <summary>
    ''' Page count used for PDFs.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="PageCount", _
        Description:="Page count used for PDFs.", _
        MaxLength:=4, _
        NativeType:="int", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Page count used for PDFs.")> _
    Public Overridable Property PageCount() As Int32
        Get
            Return _PageCount
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted, including 0, which is the initial value. The setter does not
            ' compare PageCount with HiddenPages or with the PageSequence of any row.
            If _PageCount <> Value Then
                Me.ValueChanged("PageCount", _PageCount, Value)
                _PageCount = Value
            End If
        End Set
    End Property

#End Region

#Region " HiddenPages "

    ''' <summary>
    ''' Pages hidden for PDF documents 
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, DefaultValue:="", _
        ColumnName:="HiddenPages", _
        Description:="Pages hidden for PDF documents ", _
        MaxLength:=-1, _
        NativeType:="varchar", _
        OBTS:=False), _
        Category("Database Fields"), _
        Description("Pages hidden for PDF documents")> _
    Public Overridable Property HiddenPages() As String
        Get
            Return _HiddenPages
        End Get
        Set(ByVal Value As String)
            ' This is the only string setter in the class without a length check. The value is
            ' compared untrimmed and stored trimmed, and assigning Nothing while a non-empty value
            ' is held reaches Value.Trim and throws a NullReferenceException.
            If _HiddenPages <> Value Then
                Me.ValueChanged("HiddenPages", _HiddenPages, Value)
                _HiddenPages = Value.Trim
            End If
        End Set
    End Property

#End Region

#End Region

#Region " Foreign Key Child Properties "

#Region " Child DocumentSignatures "

    ''' <summary>
    ''' Caches the signature rows for this document. Nothing means either "not yet loaded" or
    ''' "invalidated", and the property below rebuilds the collection on its next read.
    ''' </summary>
    Protected _FKT_DocumentSignatures As cDocumentSignatures = Nothing
    <Description("Returns a Collection of rows from dbo.tblDocument (Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.) based on values of DocumentID "), _
     Category("ForeignKeyChildProperty"), _
     ForeignKeyTable("tblDocumentSignature", "DocumentID", "tblDocument", "DocumentID", CascadeSave:=True)> _
    Public Overridable ReadOnly Property DocumentSignatures() As cDocumentSignatures
        Get
            ' The rows are loaded only on the first read after the cache is empty. Construction,
            ' the query, the parent links and InitChildClass all happen once, and later reads skip
            ' this block entirely.
            If _FKT_DocumentSignatures Is Nothing Then
                ' The child is built from the raw _DB_ and _GlobalClass fields. When this item
                ' relies on the shared database or global, Nothing is passed for that argument,
                ' and the query below runs through _DB rather than _DB_.
                _FKT_DocumentSignatures = New cDocumentSignatures(_DB_, _GlobalClass)
                ' An ID of 0 or less means there is no stored key to look up. No query is run, and
                ' the property returns an empty collection that is still linked to this item.
                If ID > 0 Then
                    ' The column list and table name come from the child collection, and the key
                    ' is passed as @DocumentID rather than concatenated into the text. WITH
                    ' (NOLOCK) is a SQL Server table hint that reads without taking shared locks,
                    ' so rows from uncommitted transactions can be returned.
                    Dim sSQL As String = "SELECT " & _FKT_DocumentSignatures.GetCSVListofDBFields & _
                        " FROM " & _FKT_DocumentSignatures.GetTableName & " WITH (NOLOCK) WHERE DocumentID = @DocumentID"
                    Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)
                    ' DocumentID and ID read the same field, so the parameter always carries the
                    ' key that just passed the ID > 0 test.
                    oDBCommand.Parameters.Add(_DB.Param("@DocumentID", DocumentID))
                    Try
                        _FKT_DocumentSignatures.Load(oDBCommand)
                    Catch
                        ' A failed load discards the partly filled collection before the exception
                        ' leaves the property. The next read then starts over with a fresh
                        ' collection and query instead of returning a partial cache.
                        _FKT_DocumentSignatures = Nothing
                        ' Throw without an argument rethrows the original exception with its stack
                        ' trace unchanged, so callers see the failure raised by Load itself.
                        Throw
                    Finally
                        ' The command is disposed as soon as Load returns or throws.
                        oDBCommand.Dispose()
                    End Try
                End If
                ' The parent links are set after loading, in both the loaded and the empty case.
                ' Every collection this property returns therefore points back to this item
                ' through both ParentItem and ParentDocument.
                _FKT_DocumentSignatures.ParentItem = Me
                _FKT_DocumentSignatures.ParentDocument = Me
                ' InitChildClass runs last, once the collection already holds its rows and its
                ' parent links.
                Me.InitChildClass(_FKT_DocumentSignatures)
            End If
            ' Later reads return this same instance, so additions or edits made to the collection
            ' stay in memory across reads until the cache is cleared.
            Return _FKT_DocumentSignatures
        End Get
    End Property

#End Region

#Region " Child DocumentEndorsements "

    Protected _FKT_DocumentEndorsements As cDocumentEndorsements = Nothing
    <Description("Returns a Collection of rows from dbo.tblDocument (Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.) based on values of DocumentID "), _
     Category("ForeignKeyChildProperty"), _
     ForeignKeyTable("tblDocumentEndorsement", "DocumentID", "tblDocument", "DocumentID", CascadeSave:=True)> _
    Public Overridable ReadOnly Property DocumentEndorsements() As cDocumentEndorsements
        Get
            ' The same lazy-load rules as DocumentSignatures apply. In this class, the
            ' DocumentID setter and Dispose clear this cache once it has been built.
            If _FKT_DocumentEndorsements Is Nothing Then
                _FKT_DocumentEndorsements = New cDocumentEndorsements(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim sSQL As String = "SELECT " & _FKT_DocumentEndorsements.GetCSVListofDBFields & _
                        " FROM " & _FKT_DocumentEndorsements.GetTableName & " WITH (NOLOCK) WHERE DocumentID = @DocumentID"
                    Dim oDBCommand As DbCommand = _DB.GetCommand(sSQL)
                    oDBCommand.Parameters.Add(_DB.Param("@DocumentID", DocumentID))
                    Try
                        ' This query differs from the signature query only in its column list and
                        ' table name, both supplied by cDocumentEndorsements; the key and its
                        ' parameter are the same.
                        _FKT_DocumentEndorsements.Load(oDBCommand)
                    Catch
                        _FKT_DocumentEndorsements = Nothing
                        Throw
                    Finally
                        oDBCommand.Dispose()
                    End Try
                End If
                _FKT_DocumentEndorsements.ParentItem = Me
                _FKT_DocumentEndorsements.ParentDocument = Me
                Me.InitChildClass(_FKT_DocumentEndorsements)
            End If
            Return _FKT_DocumentEndorsements
        End Get
    End Property

#End Region

#End Region

#Region " Object Cleanup "

    ''' <summary>
    ''' The base Dispose runs first, and only then are the child caches and the kept global
    ''' released. This clearing happens whatever value disposing has. The child collections are not
    ''' disposed here; only this item's references to them are dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' With the caches cleared, a later read of DocumentSignatures or DocumentEndorsements on
        ' this object starts a new lazy load rather than returning the earlier collection.
        _FKT_DocumentSignatures = Nothing
        _FKT_DocumentEndorsements = Nothing
        ' Once _GlobalClass is Nothing, GlobalClass on this object returns
        ' CourtDataLayer.GlobalsShared.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region

#End Region
