' Defines the abstract base for one row of the tblJailBookingPartyImage table: a
' FENRIZABaseClassItem subclass that keeps the row's ten column values in protected fields and
' exposes each one through a property. Every column setter except ID works the same way. It
' compares the new value with the stored one, passes the old and new values to the inherited
' ValueChanged, stores the new value, and then raises a matching change event unless the inherited
' _bSuppressDirty flag is set. Both constructors end by calling Init. A global object or database
' is kept per instance only when it is not Nothing and differs from the shared CourtDataLayer one.
' Dispose releases the global reference after the base cleanup.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Statements "

Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection.MethodBase

#End Region

#Region " tblJailBookingPartyImage Base Class "

''' <summary>
''' The class is MustInherit, so rows are built through derived classes. The attribute names
''' cJailBookingPartyImage and cJailBookingPartyImages as the row and collection classes. The
''' DBColumn attribute on each property below carries that column's database type, maximum length,
''' default and column name.
''' </summary>
<Serializable(), FENRIZATableInfo("tblJailBookingPartyImage", "(tblJailBookingPartyImage table has no MS_Description Extended Property)", _
 FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, _
 ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cJailBookingPartyImage", _
 CollectionClassName:="cJailBookingPartyImages", _
 IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("(tblJailBookingPartyImage table has no MS_Description Extended Property) - Individual Row Class for the tblJailBookingPartyImage Table")> _
Public MustInherit Class cBaseJailBookingPartyImage
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Public Constructor "

    ''' <summary>
    ''' pGlobal and pDB are stored only when they are not Nothing and are not the very object held
    ''' by CourtDataLayer. Passing Nothing or the shared instance therefore leaves the field unset.
    ''' MyBase.New still receives pDB as passed, including Nothing.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal ' Assign the global object passed into the global class variable if it is not the shared global object
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB ' Assign the Database object passed into the pDB parameter if it is not the shared database object and it is not nothing
        ' Init runs after the assignments above, so Init, and any derived override of it, already
        ' sees _GlobalClass set. A derived override runs before that derived class's own field
        ' initializers.
        Init() ' Initialize the Class to it's default values
    End Sub

    ''' <summary>
    ''' This form keeps no global object of its own, so GlobalClass returns
    ''' CourtDataLayer.GlobalsShared. Database setup is left to the base parameterless constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init() ' Initialize the Class to it's default values
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' The base Init runs first and the child-table flag is cleared afterwards. An override that
    ''' skips MyBase.Init would lose both steps, and both constructors call it.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region " Overridden / New Properties "

    ' Global Object
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Returns the object kept by the constructor when there is one, otherwise
    ''' CourtDataLayer.GlobalsShared. For example, an item built with New(), or one whose
    ''' _GlobalClass was cleared by Dispose, reports the shared object.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#Region " Parent Class "

    <System.ComponentModel.Bindable(False), _
            System.ComponentModel.ListBindable(False), _
            System.ComponentModel.Browsable(False), _
            System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentJailBookingPartyImages() As cJailBookingPartyImages
        Get
            ' CType throws InvalidCastException when ParentCollection holds a different collection
            ' type. A Nothing parent comes back as Nothing.
            Return CType(ParentCollection, cJailBookingPartyImages)
        End Get
    End Property

#End Region

#End Region

#Region " Field Data Members "

    '
    '	tblJailBookingPartyImage Table 
    '
    '	JailBookingPartyImageID		  int	   4		  Primary Key (Type int) (Database Type int)
    '	JailBookingID		              int	   4		  Foreign Key (Type int) (Database Type int)
    '	JailBookingPartyID		      int	   4	    	link to other party for this image 
    '	ImageType		              varchar	   255	    	Type of Image, drivers license, mug shot, etc 
    '	Description		              varchar	   150	    	
    '	Extension		              varchar	   100	    	File extension of party image.
    '	CreateByUserID		          int	   4	     ((0))	
    '	CreateDate		              datetime	   8	    (getdate())	
    '	ModifyByUserID		          int	   4	     ((0))	
    '	ModifyDate		              datetime	   8	    (getdate())	


#Region " Declarations "

    ''' <summary>
    ''' The fields start at 0, empty strings and Date.MinValue, so an unloaded row reads as ID 0
    ''' with no dates. The string setters turn Nothing into an empty string, so strings assigned
    ''' through them are never Nothing.
    ''' </summary>
    Protected _JailBookingPartyImageID As Integer = 0
    Protected _JailBookingID As Integer = 0
    Protected _JailBookingPartyID As Integer = 0
    Protected _ImageType As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _Extension As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

#End Region

#End Region

#Region " Properties "

    ' Primary Key
    Public Overrides Property ID() As Integer
        Get
            Return _JailBookingPartyImageID
        End Get
        Set(ByVal Value As Integer)
            ' This setter writes the shared key field directly. Unlike JailBookingPartyImageID, it
            ' calls no ValueChanged and raises no JailBookingPartyImageIDChanged, even though both
            ' properties read and write _JailBookingPartyImageID.
            _JailBookingPartyImageID = Value
        End Set
    End Property

#Region " Event Declarations "

    ''' <summary>
    ''' Each change event is raised from its property setter after the new value is stored and only
    ''' while _bSuppressDirty is False, so a handler reading the property sees the new value.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""JailBookingPartyImageID"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event JailBookingPartyImageIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""JailBookingID"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event JailBookingIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""JailBookingPartyID"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event JailBookingPartyIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ImageType"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event ImageTypeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ImageBlob"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event ImageBlobChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Extension"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event ExtensionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
 System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
     Description:="Primary Key", _
     MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingPartyImageID"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("Primary Key")> _
    Public Overridable Property JailBookingPartyImageID() As Integer
        Get
            Return _JailBookingPartyImageID
        End Get
        Set(ByVal Value As Integer)
            ' The inequality test means that assigning the value already held does nothing: there
            ' is no ValueChanged call and no event.
            If _JailBookingPartyImageID <> Value Then
                ' ValueChanged is called before the field is overwritten, so it receives the old
                ' value as its second argument and the new one as its third.
                ValueChanged("JailBookingPartyImageID", _JailBookingPartyImageID, Value)
                _JailBookingPartyImageID = Value
                ' Only the event depends on _bSuppressDirty; ValueChanged above runs whether or
                ' not the flag is set.
                If Not _bSuppressDirty Then RaiseEvent JailBookingPartyImageIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(False, DbType.Int32, PrimaryKey:=False, _
     Description:="Foreign Key to tblJailBooking", _
     MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingID"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("Foreign Key to tblJailBooking")> _
    Public Overridable Property JailBookingID() As Integer
        Get
            Return _JailBookingID
        End Get
        Set(ByVal Value As Integer)
            ' This foreign key follows the same compare, notify, store and raise order, with no
            ' range check, and 0 is its unset value.
            If _JailBookingID <> Value Then
                ValueChanged("JailBookingID", _JailBookingID, Value)
                _JailBookingID = Value
                If Not _bSuppressDirty Then RaiseEvent JailBookingIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="link to other party for this image", _
     MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingPartyID"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("link to other party for this image")> _
    Public Overridable Property JailBookingPartyID() As Integer
        Get
            Return _JailBookingPartyID
        End Get
        Set(ByVal Value As Integer)
            ' This setter uses the same sequence as the foreign key above; 0 means no party has
            ' been assigned yet.
            If _JailBookingPartyID <> Value Then
                ValueChanged("JailBookingPartyID", _JailBookingPartyID, Value)
                _JailBookingPartyID = Value
                If Not _bSuppressDirty Then RaiseEvent JailBookingPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="Type of Image, drivers license, mug shot, etc", _
     MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ImageType"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("Type of Image, drivers license, mug shot, etc")> _
    Public Overridable Property ImageType() As String
        Get
            Return _ImageType
        End Get
        Set(ByVal Value As String)
            ' Converting Nothing to an empty string keeps the comparison and the Length check
            ' below from working on a null reference.
            If Value Is Nothing Then Value = String.Empty
            If _ImageType <> Value Then
                ' The 255 limit is checked on the untrimmed value. For example, 250 characters
                ' followed by 6 trailing spaces is 256 and throws, even though the trimmed text
                ' would fit. The exception receives the value, the limit, the table name and the
                ' setter's method name.
                If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, GetCurrentMethod.Name)
                ValueChanged("ImageType", _ImageType, Value)
                ' Only the trimmed text is stored, while ValueChanged above got the untrimmed
                ' Value. Setting " mug shot " stores "mug shot". Setting " mug shot " again still
                ' differs from the stored text, so ValueChanged and the event run a second time.
                _ImageType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ImageTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="Description for this Party Image", _
     MaxLength:=150, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("Description for this Party Image")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' Nothing becomes an empty string here too, so assigning Nothing to an empty
            ' Description is not a change.
            If Value Is Nothing Then Value = String.Empty
            If _Description <> Value Then
                ' The 150 limit applies before trimming, exactly as in ImageType.
                If Value.Length > 150 Then Throw New ElvaRo.MaxLengthExceededException(Value, 150, Me.GetTableName, GetCurrentMethod.Name)
                ValueChanged("Description", _Description, Value)
                ' The stored text is trimmed, so a Description of only spaces is stored as an
                ' empty string.
                _Description = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="File extension of party image.", _
     MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Extension"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("File extension of party image.")> _
    Public Overridable Property Extension() As String
        Get
            Return _Extension
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Extension <> Value Then
                ' The 100 limit applies before trimming. A value of 101 characters throws before
                ' ValueChanged is called, so the stored extension stays unchanged.
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, GetCurrentMethod.Name)
                ValueChanged("Extension", _Extension, Value)
                ' A value such as " .jpg " is stored as ".jpg", while ValueChanged receives the
                ' padded form.
                _Extension = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ExtensionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Party ID that created this record", _
     MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The integer value is stored as given, with no range check. 0 matches both the field
            ' default and the ((0)) column default.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The date/time this record was created.", _
     MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison is exact, so a value that differs only in milliseconds still counts
            ' as a change. Date.MinValue remains the unset state because the (getdate()) column
            ' default is not applied by this class.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Party ID that last modified this record.", _
     MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' This setter follows the same compare, notify, store and raise order as
            ' CreateByUserID, and 0 is its unset value.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The last date/time this record was modified.", _
     MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
              System.ComponentModel.Category("Database Fields"), _
              System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Any different Date triggers ValueChanged and the event. This includes setting
            ' Date.MinValue back onto a loaded row.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Dispose Method"

    ''' <summary>
    ''' Base disposal runs first and the global reference is cleared afterwards. Later reads of
    ''' GlobalClass therefore fall back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region
