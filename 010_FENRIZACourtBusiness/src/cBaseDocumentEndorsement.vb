' Holds one row of the tblDocumentEndorsement table as an in-memory item: where and how an
' endorsement text is laid onto a document page (position, font, color, direction, page side,
' white-space handling, sequence and page). Each column has a protected backing field behind an
' overridable property. The setter compares the old and new value. On a change it passes both to
' the base ValueChanged while the old value is still stored, then stores the new one (strings
' trimmed, some capped in length) and raises that column's Changed event unless _bSuppressDirty is
' set. The constructor keeps a global object and database only when they differ from the shared
' ones, then runs Init. GlobalClass falls back to GlobalsShared whenever no instance global is
' held, including after Dispose.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Data
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The table attribute binds this class to tblDocumentEndorsement and names the single and
''' collection classes that go with it. Because the class is MustInherit, an instance can only be
''' created through a derived type. The Description and Category attributes come from
''' System.ComponentModel and are what designers and property grids show for the type.
''' </summary>
<Serializable>
<FENRIZATableInfo("tblDocumentEndorsement",
                "(tblDocumentEndorsement table has no MS_Description Extended Property)",
                FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.CollectionAndItem,
                 ExcludeAudit:=False, ExcludeModify:=False,
                 SingleClassName:="cDocumentEndorsement",
                 CollectionClassName:="cDocumentEndorsements",
                 IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<DescriptionAttribute("(tblDocumentEndorsement table has no MS_Description Extended Property) - " &
                      "Individual Row Class for the tblDocumentEndorsement Table"),
 CategoryAttribute("Foreign Parents")>
Public MustInherit Class cBaseDocumentEndorsement
    Inherits FENRIZABaseClassItem
#Region " Class Level Definitions "
    ' Replicate Global to always be found.
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolves the global object for this item: the instance value when one was captured,
    ''' otherwise GlobalsShared. Callers therefore always get a global object without checking for
    ''' Nothing here, but which one they get depends on the constructor and on whether Dispose has
    ''' run.
    ''' </summary>
    ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
    ''' <summary>
    ''' Backing fields for the column properties. Their initial values (0, empty string, False,
    ''' default Date) are what a newly constructed item reports until values are assigned. Because
    ''' setters only act on a difference, assigning 0 to DocumentID or "" to FontName on a fresh
    ''' item calls no ValueChanged and raises no event.
    ''' </summary>
    Protected _DocumentEndorsementID As Integer = 0
    Protected _DocumentID As Integer = 0
    Protected _EndorsementID As Integer = 0
    ''' <summary>
    ''' String fields start as "" rather than Nothing, so the getters return an empty string for
    ''' unset text and the setters' comparisons and Trim calls start from a real string.
    ''' </summary>
    Protected _EndorsementText As String = ""
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' CType(Nothing, Date) gives Date.MinValue, not a null, because a Date cannot hold Nothing.
    ''' CreateDate and ModifyDate report that minimum value until a date is assigned.
    ''' </summary>
    Protected _CreateDate As Date = CType(Nothing, Date)
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = CType(Nothing, Date)
    ''' <summary>
    ''' Both coordinates start at 0, so an item with no stored position reports the origin.
    ''' </summary>
    Protected _XLoc As Integer = 0
    Protected _YLoc As Integer = 0
    Protected _FontSize As Integer = 0
    Protected _FontName As String = ""
    Protected _TextColor As String = ""
    Protected _AnnotationTextDirection As String = ""
    ''' <summary>
    ''' Both flags start False, so a fresh item reports no added white space and no preserved
    ''' dimensions.
    ''' </summary>
    Protected _AddWhiteSpace As Boolean = False
    Protected _PreserveOriginalImageDimensions As Boolean = False
    Protected _PageSideToApplyAnnotation As String = ""
    Protected _SequenceNumber As Integer = 0
    ''' <date>April 16, 2018</date>
    ''' <remarks>
    ''' This column is the page number that the endorsement image is associated with.
    ''' </remarks>
    Protected _Page As Integer = 0
#End Region 'Class Level Definitions

    ''' <summary>
    ''' Builds an item tied to a specific database and global object. MyBase.New(pDB) runs first, so
    ''' the base is set up before this constructor decides which references to keep.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is deliberately not stored. Leaving _GlobalClass as Nothing lets
        ' GlobalClass resolve to GlobalsShared at each read instead of holding a copy of the
        ' reference. Passing Nothing behaves the same way.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a non-null database that is not DataBaseShared. Otherwise this
        ' constructor leaves whatever the base constructor set up.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after the global and database references are settled, so any override of
        ' Init already sees them.
        Init()
    End Sub
    ''' <summary>
    ''' Parameterless constructor: no instance global is captured here, so GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Init()
    End Sub
    ''' <summary>
    ''' Runs the base initialization first and then marks the item as having no child table. That
    ''' order means this class's value holds no matter what the base Init leaves in _HasChildTable.
    ''' </summary>
    Public Overrides Sub Init()
        ' In Class Initialization here
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Returns the base ParentCollection typed as the endorsement collection. The attributes hide
    ''' it from data binding, list binding and property browsing, so grids bound to this item do not
    ''' show it as a column.
    ''' </summary>
    <Bindable(False),
    ListBindable(False),
    Browsable(False),
    DescriptionAttribute("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentDocumentEndorsements As cDocumentEndorsements
        Get
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the same field as DocumentEndorsementID but skips the comparison,
    ''' ValueChanged and the change event. Setting ID to 5 stores 5 silently, while setting
    ''' DocumentEndorsementID to 5 also reports the change.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _DocumentEndorsementID
        End Get
        Set(Value As Integer)
            _DocumentEndorsementID = Value
        End Set
    End Property
    ' Individual Property changed Events
    <DescriptionAttribute("Event fired when the value in the ""DocumentEndorsementID"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event DocumentEndorsementIDChanged As EventHandler
    ''' <summary>
    ''' Each column except Page has its own Changed event. It is raised only from that column's
    ''' setter, only when the value actually differs, and only while _bSuppressDirty is False.
    ''' Writes through ID or directly to the protected fields never raise these events.
    ''' </summary>
    <DescriptionAttribute("Event fired when the value in the ""DocumentID"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event DocumentIDChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""EndorsementID"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event EndorsementIDChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""EndorsementText"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event EndorsementTextChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event CreateDateChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""XLoc"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event XLocChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""YLoc"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event YLocChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""FontSize"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event FontSizeChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""FontName"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event FontNameChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""TextColor"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event TextColorChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""AnnotationTextDirection"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event AnnotationTextDirectionChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""AddWhiteSpace"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event AddWhiteSpaceChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""PreserveOriginalImageDimensions"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event PreserveOriginalImageDimensionsChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""PageSideToApplyAnnotation"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event PageSideToApplyAnnotationChanged As EventHandler
    <DescriptionAttribute("Event fired when the value in the ""SequenceNumber"" property changes."),
    CategoryAttribute("Field Change Events")>
    Public Event SequenceNumberChanged As EventHandler

#Region " Public Column Overridable Properties "

    ''' <summary>
    ''' Key column property. Unlike the other columns, its DBColumn attribute passes False as the
    ''' first argument. Like them, it is flagged PrimaryKey:=False.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="The primary key of the table", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="DocumentEndorsementID"),
    DescriptionAttribute("The primary key of the table"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property DocumentEndorsementID() As Integer
        Get
            Return _DocumentEndorsementID
        End Get
        Set(ByVal value As Integer)
            ' Equal values end the setter here: no ValueChanged call, no store, no event.
            ' Assigning the current value repeatedly is therefore a no-op.
            If _DocumentEndorsementID <> value Then
                ' Called before the field is overwritten, so ValueChanged receives the true old
                ' value next to the new one. Moving the assignment above this line would make both
                ' arguments the same.
                ValueChanged("DocumentEndorsementID", _DocumentEndorsementID, value)
                _DocumentEndorsementID = value
                ' While _bSuppressDirty is True the field and ValueChanged are still updated, but
                ' listeners on DocumentEndorsementIDChanged are not notified.
                If Not _bSuppressDirty Then
                    RaiseEvent DocumentEndorsementIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same compare, report, store and notify sequence as DocumentEndorsementID. There is no check
    ''' that the referenced document exists, and 0 is accepted like any other value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FK to tblDocument", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="DocumentID"),
    DescriptionAttribute("FK to tblDocument"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property DocumentID() As Integer
        Get
            Return _DocumentID
        End Get
        Set(ByVal value As Integer)
            If _DocumentID <> value Then
                ValueChanged("DocumentID", _DocumentID, value)
                _DocumentID = value
                If Not _bSuppressDirty Then
                    RaiseEvent DocumentIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FK to tblEndorsement", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="EndorsementID"),
    DescriptionAttribute("FK to tblEndorsement"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property EndorsementID() As Integer
        Get
            Return _EndorsementID
        End Get
        Set(ByVal value As Integer)
            If _EndorsementID <> value Then
                ValueChanged("EndorsementID", _EndorsementID, value)
                _EndorsementID = value
                If Not _bSuppressDirty Then
                    RaiseEvent EndorsementIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' EndorsementText has no length cap (MaxLength -1), so unlike FontName or TextColor its setter
    ''' has no MaxLengthExceededException branch.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Endorsement verbiage.  Use ""||"" (double pipe) to indicate new line. ", MaxLength:=-1, DefaultValue:="",
        NativeType:="varchar", OBTS:=False, ColumnName:="EndorsementText"),
    DescriptionAttribute("Endorsement verbiage.  Use ""||"" (double pipe) to indicate new line. "),
    CategoryAttribute("Database Fields")>
    Public Overridable Property EndorsementText() As String
        Get
            Return _EndorsementText
        End Get
        Set(ByVal value As String)
            ' The comparison uses the untrimmed incoming value. With "Filed" stored, assigning
            ' "Filed " counts as a change: ValueChanged gets "Filed " as the new value, the field
            ' still ends up "Filed", and the event fires. A Nothing value compares equal to an
            ' empty field, so nothing happens in that case.
            If _EndorsementText <> value Then
                ValueChanged("EndorsementText", _EndorsementText, value)
                ' The field stores the trimmed text, so leading and trailing spaces never reach
                ' the getter, even though ValueChanged was given the untrimmed string.
                _EndorsementText = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent EndorsementTextChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FK to Party that created the record", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"),
    DescriptionAttribute("FK to Party that created the record"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date column: same change pattern as the integer columns, with the default Date value
    ''' standing for "not yet set".
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time the stamp record was added to the table", MaxLength:=8, DefaultValue:="",
        NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"),
    DescriptionAttribute("The date/time the stamp record was added to the table"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then
                ' Both dates are passed to ValueChanged as Object rather than as Date.
                ValueChanged("CreateDate", CType(_CreateDate, Object), CType(value, Object))
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FK to Party that last modified the record", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
    DescriptionAttribute("FK to Party that last modified the record"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time the record was modified", MaxLength:=8, DefaultValue:="",
        NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
    DescriptionAttribute("The last date/time the record was modified"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", CType(_ModifyDate, Object), CType(value, Object))
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Accepts any integer, including negative numbers. No bounds check against the image size
    ''' happens here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The distance in dots from the side of the image to the start of the text. (horizontal)", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="XLoc"),
    DescriptionAttribute("The distance in dots from the side of the image to the start of the text. (horizontal)"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property XLoc() As Integer
        Get
            Return _XLoc
        End Get
        Set(ByVal value As Integer)
            If _XLoc <> value Then
                ValueChanged("XLoc", _XLoc, value)
                _XLoc = value
                If Not _bSuppressDirty Then
                    RaiseEvent XLocChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Vertical counterpart of XLoc with the same unchecked integer setter.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The distance in dots from the side of the image to the start of the text. (vertically)", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="YLoc"),
    DescriptionAttribute("The distance in dots from the side of the image to the start of the text. (vertically)"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property YLoc() As Integer
        Get
            Return _YLoc
        End Get
        Set(ByVal value As Integer)
            If _YLoc <> value Then
                ValueChanged("YLoc", _YLoc, value)
                _YLoc = value
                If Not _bSuppressDirty Then
                    RaiseEvent YLocChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' FontSize is not range-checked, so 0 or negative sizes are stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Size of the font in points.", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="FontSize"),
    DescriptionAttribute("Size of the font in points."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property FontSize() As Integer
        Get
            Return _FontSize
        End Get
        Set(ByVal value As Integer)
            If _FontSize <> value Then
                ValueChanged("FontSize", _FontSize, value)
                _FontSize = value
                If Not _bSuppressDirty Then
                    RaiseEvent FontSizeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' FontName is capped at 100 characters, matching its MaxLength. The setter itself does not
    ''' substitute a default font name when the value is empty.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Font name.  If the font name cannot be determined, Times New Roman is defaulted.", MaxLength:=100, DefaultValue:="",
        NativeType:="varchar", OBTS:=False, ColumnName:="FontName"),
    DescriptionAttribute("Font name.  If the font name cannot be determined, Times New Roman is defaulted."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property FontName() As String
        Get
            Return _FontName
        End Get
        Set(ByVal value As String)
            If _FontName <> value Then
                ' The length check runs on the untrimmed value, before anything is reported or
                ' stored. A 101-character value whose last character is a space throws, even
                ' though the trimmed text would fit. A throw leaves the field and ValueChanged
                ' untouched.
                If (value.Length > 100) Then
                    ' The exception carries the rejected value, the limit, the table name and the
                    ' name of the current method (the property setter).
                    Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("FontName", _FontName, value)
                    ' Trimming after the length check means the stored name can be shorter than
                    ' what was validated, but never longer than 100.
                    _FontName = value.Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent FontNameChanged(Me, EventArgs.Empty)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' TextColor is capped at 50 characters, checked on the untrimmed value. The text is not
    ''' compared against any list of colors, so any string within the cap is stored.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Color of the text. Black, and ROYBIV colors are supported.", MaxLength:=50, DefaultValue:="",
        NativeType:="varchar", OBTS:=False, ColumnName:="TextColor"),
    DescriptionAttribute("Color of the text. Black, and ROYBIV colors are supported."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property TextColor() As String
        Get
            Return _TextColor
        End Get
        Set(ByVal value As String)
            If _TextColor <> value Then
                If (value.Length > 50) Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("TextColor", _TextColor, value)
                    _TextColor = value.Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent TextColorChanged(Me, EventArgs.Empty)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' AnnotationTextDirection is capped at 50 characters and stored trimmed. The setter does not
    ''' test for the listed direction keywords, and it is case-sensitive only in the sense that
    ''' different casing counts as a change.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The direction the text should take.  Valid values are  LEFT_TO_RIGHT, TOP_TO_BOTTOM, BOTTOM_TO_TOP, RIGHT_TO_LEFT", MaxLength:=50, DefaultValue:="",
        NativeType:="varchar", OBTS:=False, ColumnName:="AnnotationTextDirection"),
    DescriptionAttribute("The direction the text should take.  Valid values are  LEFT_TO_RIGHT, TOP_TO_BOTTOM, BOTTOM_TO_TOP, RIGHT_TO_LEFT"),
    CategoryAttribute("Database Fields")>
    Public Overridable Property AnnotationTextDirection() As String
        Get
            Return _AnnotationTextDirection
        End Get
        Set(ByVal value As String)
            If _AnnotationTextDirection <> value Then
                If (value.Length > 50) Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("AnnotationTextDirection", _AnnotationTextDirection, value)
                    _AnnotationTextDirection = value.Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent AnnotationTextDirectionChanged(Me, EventArgs.Empty)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column with the plain change pattern. Setting it False does not alter
    ''' PreserveOriginalImageDimensions.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not white space should be added to the image to accomodate the annotation.", MaxLength:=1, DefaultValue:="",
        NativeType:="bit", OBTS:=False, ColumnName:="AddWhiteSpace"),
    DescriptionAttribute("Flag to indicate whether or not white space should be added to the image to accomodate the annotation."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property AddWhiteSpace() As Boolean
        Get
            Return _AddWhiteSpace
        End Get
        Set(ByVal value As Boolean)
            If _AddWhiteSpace <> value Then
                ValueChanged("AddWhiteSpace", _AddWhiteSpace, value)
                _AddWhiteSpace = value
                If Not _bSuppressDirty Then
                    RaiseEvent AddWhiteSpaceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of AddWhiteSpace. The setter neither checks nor changes the other flag,
    ''' so any combination of the two can be held.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False,
        Description:="Flag to indicate whether or not to retain the original image dimensions when adding white space." &
                     "  If the setting ""AddWhiteSpace"" is set to false, then this setting is meaningless.  When adding " &
                     "whitespace, if this setting is true, the original image will be reduced by the size of the annotation. " &
                     " If set to false, then the image will be increased in size by the size of the annotation.",
        MaxLength:=1, DefaultValue:="",
        NativeType:="bit", OBTS:=False, ColumnName:="PreserveOriginalImageDimensions"),
    DescriptionAttribute("Flag to indicate whether or not to retain the original image dimensions when adding white space." &
                         "  If the setting ""AddWhiteSpace"" is set to false, then this setting is meaningless.  When adding " &
                         "whitespace, if this setting is true, the original image will be reduced by the size of the annotation. " &
                         " If set to false, then the image will be increased in size by the size of the annotation."),
     CategoryAttribute("Database Fields")>
    Public Overridable Property PreserveOriginalImageDimensions() As Boolean
        Get
            Return _PreserveOriginalImageDimensions
        End Get
        Set(ByVal value As Boolean)
            If _PreserveOriginalImageDimensions <> value Then
                ValueChanged("PreserveOriginalImageDimensions", _PreserveOriginalImageDimensions, value)
                _PreserveOriginalImageDimensions = value
                If Not _bSuppressDirty Then
                    RaiseEvent PreserveOriginalImageDimensionsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' PageSideToApplyAnnotation is capped at 20 characters. XLoc and YLoc are kept regardless of
    ''' which side is chosen.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False,
        Description:="The side of the image to apply the annotation.  Valid values are LEFT, TOP, RIGHT, BOTTOM, NONE.  If " &
                     "NONE is chosen, then the XLoc and YLoc setting will determine the location of the annotation.",
        MaxLength:=20, DefaultValue:="",
        NativeType:="varchar", OBTS:=False, ColumnName:="PageSideToApplyAnnotation"),
    DescriptionAttribute("The side of the image to apply the annotation.  Valid values are LEFT, TOP, RIGHT, BOTTOM, NONE.  If " &
                         "NONE is chosen, then the XLoc and YLoc setting will determine the location of the annotation."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property PageSideToApplyAnnotation() As String
        Get
            Return _PageSideToApplyAnnotation
        End Get
        Set(ByVal value As String)
            If _PageSideToApplyAnnotation <> value Then
                ' As with the other capped strings, the 20-character limit applies before
                ' trimming. A failing value throws before ValueChanged, so the previous side stays
                ' in place.
                If (value.Length > 20) Then
                    Throw New MaxLengthExceededException(value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("PageSideToApplyAnnotation", _PageSideToApplyAnnotation, value)
                    _PageSideToApplyAnnotation = value.Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent PageSideToApplyAnnotationChanged(Me, EventArgs.Empty)
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any integer is accepted. Ordering and the meaning of the sign are left to whatever code
    ''' reads SequenceNumber, since the setter applies no rule to it.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The order for endorsements when used as target pages in an export.  Positive numbers for pre-export endorsements, and negative numbers for post-export endorsements.  A zero indiactes the endorsement is not used as a target page.", MaxLength:=4, DefaultValue:="",
        NativeType:="int", OBTS:=False, ColumnName:="SequenceNumber"),
    DescriptionAttribute("The order for endorsements when used as target pages in an export.  Positive numbers for pre-export endorsements, and negative numbers for post-export endorsements.  A zero indiactes the endorsement is not used as a target page."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property SequenceNumber() As Integer
        Get
            Return _SequenceNumber
        End Get
        Set(ByVal value As Integer)
            If _SequenceNumber <> value Then
                ValueChanged("SequenceNumber", _SequenceNumber, value)
                _SequenceNumber = value
                If Not _bSuppressDirty Then
                    RaiseEvent SequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <date>April 16, 2018</date>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Page number used for PDF", MaxLength:=4, DefaultValue:="",
              NativeType:="int", OBTS:=False, ColumnName:="Page"),
    DescriptionAttribute("Page number used for PDF."),
    CategoryAttribute("Database Fields")>
    Public Overridable Property Page() As Integer
        Get
            Return _Page
        End Get
        Set(ByVal value As Integer)
            ' Page reports changes through ValueChanged but has no Changed event and no
            ' _bSuppressDirty check. Listeners wired to the other Changed events are not told when
            ' only the page number changes.
            If _Page <> value Then
                ValueChanged("Page", _Page, value)
                ' The page number is stored as given. 0 and negative values are not rejected here.
                _Page = value
            End If
        End Set
    End Property

#End Region 'Public Column Overridable Properties

#Region " Dispose "

    ''' <summary>
    ''' Releases the base resources first and only then drops the instance global reference.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)


        ' The disposing flag is passed through unchanged, so the base decides what to release for
        ' each case.
        MyBase.Dispose(disposing)


        ' Clearing _GlobalClass makes GlobalClass fall back to GlobalsShared after disposal
        ' instead of returning the disposed item's own global.
        _GlobalClass = Nothing

    End Sub
#End Region 'Dispose


End Class 'cBaseDocumentEndorsement
