' Represents one row of tblEndorsement as an in-memory object, keeping each column in a protected
' field and exposing it through a change-tracking property. Every column setter first compares the
' new value with the stored one and acts only on a real change. On a change it passes the name,
' old value and new value to the inherited ValueChanged, stores the value (trimmed for text), and
' raises the matching Changed event unless the inherited _bSuppressDirty flag is set. Text setters
' that have a fixed column width throw MaxLengthExceededException before anything is changed.
' DocumentEndorsements lazily loads, caches and back-links the tblDocumentEndorsement rows for
' this key, and changing EndorsementID drops that cache. The constructors adopt a database or
' global object only when it differs from the shared CourtDataLayer instance, and then call Init.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Individual Row Class for the tblEndorsement Table
''' </summary>
''' <remarks>
''' (tblEndorsement table has no MS_Description Extended Property)
'''
''' This class file - cBaseEndorsement.vb - should never be modified.
''' Any changes will be overwritten if this class is regenerated.  Therefore, all custom
''' code should be entered in the parent class file - cEndorsement.vb.
'''
''' </remarks>
<Serializable()> _
<FENRIZATableInfo("tblEndorsement", "(tblEndorsement table has no MS_Description Extended Property)", _
	FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, _
	ExcludeModify:=False, _
	SingleClassName:="cEndorsement", CollectionClassName:="cEndorsements", _
	IsAdminClass:=False, _
	HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("(tblEndorsement table has no MS_Description Extended Property) " & _
        "- Individual Row Class for the tblEndorsement Table")> _
   Public MustInherit Class cBaseEndorsement : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	''' <summary>
	''' Holds a cGlobal only when the caller supplied one other than CourtDataLayer.GlobalsShared.
	''' While it is Nothing, GlobalClass falls back to the shared instance. DocumentEndorsements
	''' hands this raw field, possibly Nothing, to the child collection it builds.
	''' </summary>
	Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing

       ''' <summary>
       ''' Passes pDB to the base constructor first. It then assigns the inherited _DB_ again only
       ''' for a non-shared, non-Nothing database, so a Nothing or shared pDB leaves _DB_ as the
       ''' base constructor set it.
       ''' </summary>
       Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As FENRIZA.Court.Business.cGlobal)
           MyBase.New(pDB)

           ' Example: passing Nothing or CourtDataLayer.GlobalsShared leaves _GlobalClass Nothing,
           ' so GlobalClass later returns the shared instance. Passing any other cGlobal ties this
           ' row to that object for its lifetime, until Dispose clears it.
           If (Not pGlobal Is Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
               _GlobalClass = pGlobal
           End If

           ' The shared-database test runs before the Nothing test. Because AndAlso
           ' short-circuits, only a database distinct from CourtDataLayer.DataBaseShared and not
           ' Nothing reaches the assignment.
           If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
               MyBase._DB_ = pDB
           End If
          ' Init runs last, after the database and global object have been chosen, so both
          ' constructors end with the same initialization.
          Init()

       End Sub

	''' <summary>
	''' The parameterless form skips database and global selection altogether. _GlobalClass stays
	''' Nothing, so GlobalClass yields the shared instance, and _DB_ is whatever the base
	''' parameterless constructor leaves.
	''' </summary>
	Public Sub New()
	   Init()
	End Sub

	Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
		Get
               ' A per-instance global object wins when one was accepted by the constructor.
               ' Otherwise each read returns the current CourtDataLayer.GlobalsShared.
               If (Not _GlobalClass Is Nothing) Then
                   Return _GlobalClass
               End If

               Return CourtDataLayer.GlobalsShared
           End Get
       End Property


       ''' <summary>
       ''' Both constructors call this. It runs the base Init first and only then sets
       ''' _HasChildTable, which marks that this row type owns a child collection, namely
       ''' DocumentEndorsements below.
       ''' </summary>
       Public Overrides Sub Init()
           MyBase.Init()
           _HasChildTable = True
       End Sub

       ''' <summary>
       ''' Hidden from property grids and data binding by these attributes. The getter hands back
       ''' the inherited Parentcollection typed as cEndorsements.
       ''' </summary>
       <ComponentModel.Browsable(False), _
        ComponentModel.Bindable(False), _
        ComponentModel.ListBindable(False), _
        ComponentModel.Description("Parent Type Collection, if Available")>
       Public Overridable ReadOnly Property ParentEndorsements() As FENRIZA.Court.Business.cEndorsements
           Get
               Return Parentcollection
           End Get
       End Property

#Region "Primary Key(s) (IDs)"

       ''' <summary>
       ''' Reads and writes the same _EndorsementID field as EndorsementID. Unlike that property,
       ''' this setter skips the change test, ValueChanged, the EndorsementIDChanged event and the
       ''' reset of the cached DocumentEndorsements, so a loaded child collection stays in place
       ''' when the key is set through ID.
       ''' </summary>
       Public Overrides Property ID As Integer
           Get
               Return _EndorsementID
           End Get
           Set(ByVal Value As Integer)
               _EndorsementID = Value
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""EndorsementID"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event EndorsementIDChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for EndorsementID.
       ''' </summary>
       ''' <value>EndorsementID description</value>
       ''' <remarks>Description: The primary key of the table.</remarks>
       <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
           Description:="The primary key of the table.", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EndorsementID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The primary key of the table.")>
       Public Overridable Property EndorsementID() As Int32
           Get
               Return _EndorsementID
           End Get
           Set(ByVal Value As Int32)
               ' Assigning the current key again does nothing: no ValueChanged, no event, and the
               ' child cache is kept.
               If _EndorsementID <> Value Then
                   ' The cached child rows were selected by the old key, so they are dropped here.
                   ' Example: changing the key from 5 to 7 clears the cache, and the next read of
                   ' DocumentEndorsements queries WHERE EndorsementID = 7.
                   _FKT_DocumentEndorsements = Nothing
                   ' Called before the assignment so the field still holds the old value that is
                   ' passed in as the previous value.
                   MyBase.ValueChanged("EndorsementID", _EndorsementID, Value)

                   _EndorsementID = Value

				' When the inherited _bSuppressDirty flag is set, the value is still stored and
				' ValueChanged has already run; only the event is withheld.
				If Not MyBase._bSuppressDirty Then
					RaiseEvent EndorsementIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
#End Region

       <ComponentModel.Description("Event fired when the value in the ""XLoc"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event XLocChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for XLoc.
       ''' </summary>
       ''' <value>XLoc description</value>
       ''' <remarks>Description: The distance in dots from the side of the image to the start of the text. (horizontal)</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="The distance in dots from the side of the image to the start of the text. (horizontal)", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="XLoc"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The distance in dots from the side of the image to the start of the text. (horizontal)")>
       Public Overridable Property XLoc() As Int32
           Get
               Return _XLoc
           End Get
           Set(ByVal Value As Int32)
               ' No range check is made, so zero and negative distances are stored as given. Only
               ' a differing value reaches ValueChanged and the event.
               If _XLoc <> Value Then
                   MyBase.ValueChanged("XLoc", _XLoc, Value)

                   _XLoc = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent XLocChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""YLoc"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event YLocChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for YLoc.
       ''' </summary>
       ''' <value>YLoc description</value>
       ''' <remarks>Description: The distance in dots from the side of the image to the start of the text. (vertically)</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="The distance in dots from the side of the image to the start of the text. (vertically)", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="YLoc"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The distance in dots from the side of the image to the start of the text. (vertically)")>
       Public Overridable Property YLoc() As Int32
           Get
               Return _YLoc
           End Get
           Set(ByVal Value As Int32)
               ' Same change-only pattern as XLoc. The two coordinates are stored independently,
               ' so setting both produces two ValueChanged calls and two events.
               If _YLoc <> Value Then
                   MyBase.ValueChanged("YLoc", _YLoc, Value)

                   _YLoc = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent YLocChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""FontSize"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event FontSizeChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for FontSize.
       ''' </summary>
       ''' <value>FontSize description</value>
       ''' <remarks>Description: Size of the font in points.</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="Size of the font in points.", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FontSize"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Size of the font in points.")>
       Public Overridable Property FontSize() As Int32
           Get
               Return _FontSize
           End Get
           Set(ByVal Value As Int32)
               ' Any Int32 is accepted, including 0, which is also the initial field value, so a
               ' fresh row reports 0 until a size is assigned.
               If _FontSize <> Value Then
                   MyBase.ValueChanged("FontSize", _FontSize, Value)

                   _FontSize = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent FontSizeChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""FontName"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event FontNameChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for FontName.
       ''' </summary>
       ''' <value>FontName description</value>
       ''' <remarks>Description: Font name.  If the font name cannot be determined, Times New Roman is defaulted.</remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="Font name.  If the font name cannot be determined, Times New Roman is defaulted.", _
           MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FontName"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Font name.  If the font name cannot be determined, Times New Roman is defaulted.")>
       Public Overridable Property FontName() As String
           Get
               Return _FontName
           End Get
           Set(ByVal Value As String)
               ' VB string comparison treats Nothing as equal to an empty string. With _FontName
               ' empty, assigning Nothing counts as no change and returns quietly. With a
               ' non-empty _FontName, Nothing goes on to Value.Length and raises
               ' NullReferenceException.
               If _FontName <> Value Then
                   ' The length is measured before trimming. For example, 98 letters plus 3
                   ' trailing spaces (101 characters) throws, even though the trimmed text would
                   ' fit in 100. Nothing has been modified when the exception is thrown.
                   If Value.Length > 100 Then
                       Throw New MaxLengthExceededException(Value, 100, GetTableName, _
                                                            System.Reflection.MethodBase.GetCurrentMethod.Name())
                   End If
                   ' ValueChanged receives the untrimmed Value, while the field below keeps the
                   ' trimmed text, so the two can differ by surrounding whitespace.
                   MyBase.ValueChanged("FontName", _FontName, Value)

                   ' Because the stored text is trimmed, the inequality test above compares raw
                   ' input against trimmed data. Example: setting "Arial " when "Arial" is stored
                   ' counts as a change, calls ValueChanged and raises the event, yet the field
                   ' still ends up "Arial".
                   _FontName = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent FontNameChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""TextColor"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event TextColorChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for TextColor.
       ''' </summary>
       ''' <value>TextColor description</value>
       ''' <remarks>Description: Color of the text. Black, and ROYBIV colors are supported.</remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="Color of the text. Black, and ROYBIV colors are supported.", _
           MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextColor"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Color of the text. Black, and ROYBIV colors are supported.")>
       Public Overridable Property TextColor() As String
           Get
               Return _TextColor
           End Get
           Set(ByVal Value As String)
               If _TextColor <> Value Then
                   ' The limit of 50 matches the DBColumn MaxLength. The exception carries the
                   ' value, the limit, the table name from GetTableName and the current method
                   ' name, which inside this accessor is set_TextColor.
                   If Value.Length > 50 Then
                       Throw New MaxLengthExceededException(Value, 50, GetTableName, _
                                                            System.Reflection.MethodBase.GetCurrentMethod.Name())
                   End If
                   MyBase.ValueChanged("TextColor", _TextColor, Value)

                   ' Stored trimmed, with case kept; the colour name itself is not checked against
                   ' any list here.
                   _TextColor = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent TextColorChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""AddWhiteSpace"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event AddWhiteSpaceChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for AddWhiteSpace.
       ''' </summary>
       ''' <value>AddWhiteSpace description</value>
       ''' <remarks>Description: Flag to indicate whether or not white space should be added to the image to accomodate the annotation.</remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
           Description:="Flag to indicate whether or not white space should be added to the image to accomodate the annotation.", _
           MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AddWhiteSpace"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Flag to indicate whether or not white space should be added to the image to accomodate the annotation.")>
       Public Overridable Property AddWhiteSpace() As Boolean
           Get
               Return _AddWhiteSpace
           End Get
           Set(ByVal Value As Boolean)
               ' Boolean columns have no length or Nothing handling; the inequality test is the
               ' only guard.
               If _AddWhiteSpace <> Value Then
                   MyBase.ValueChanged("AddWhiteSpace", _AddWhiteSpace, Value)

                   _AddWhiteSpace = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent AddWhiteSpaceChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""PreserveOriginalImageDimensions"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event PreserveOriginalImageDimensionsChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for PreserveOriginalImageDimensions.
       ''' </summary>
       ''' <value>PreserveOriginalImageDimensions description</value>
       ''' <remarks>Description: Flag to indicate whether or not to retain the original image dimensions when adding white space.  If the setting ""AddWhiteSpace"" is set to false, then this setting is meaningless.  When adding whitespace, if this setting is true, the original image will be reduced by the size of the annotation.  If set to false, then the image will be increased in size by the size of the annotation.</remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
           Description:="Flag to indicate whether or not to retain the original image dimensions when adding white space.  If the setting """"AddWhiteSpace"""" is set to false, then this setting is meaningless.  When adding whitespace, if this setting is true, the original image will be reduced by the size of the annotation.  If set to false, then the image will be increased in size by the size of the annotation.", _
           MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PreserveOriginalImageDimensions"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Flag to indicate whether or not to retain the original image dimensions when adding white space.  If the setting """"AddWhiteSpace"""" is set to false, then this setting is meaningless.  When adding whitespace, if this setting is true, the original image will be reduced by the size of the annotation.  If set to false, then the image will be increased in size by the size of the annotation.")>
       Public Overridable Property PreserveOriginalImageDimensions() As Boolean
           Get
               Return _PreserveOriginalImageDimensions
           End Get
           Set(ByVal Value As Boolean)
               ' Stored independently of AddWhiteSpace. Nothing here clears or enforces it when
               ' AddWhiteSpace is False.
               If _PreserveOriginalImageDimensions <> Value Then
                   MyBase.ValueChanged("PreserveOriginalImageDimensions", _PreserveOriginalImageDimensions, Value)

                   _PreserveOriginalImageDimensions = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent PreserveOriginalImageDimensionsChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""PageSideToApplyAnnotation"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event PageSideToApplyAnnotationChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for PageSideToApplyAnnotation.
       ''' </summary>
       ''' <value>PageSideToApplyAnnotation description</value>
       ''' <remarks>Description: The side of the image to apply the annotation.  Valid values are LEFT, TOP, RIGHT, BOTTOM, NONE.  If NONE is chosen, then the XLoc and YLoc setting will determine the location of the annotation.</remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="The side of the image to apply the annotation.  Valid values are LEFT, TOP, RIGHT, BOTTOM, NONE.  If NONE is chosen, then the XLoc and YLoc setting will determine the location of the annotation.", _
           MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PageSideToApplyAnnotation"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The side of the image to apply the annotation.  Valid values are LEFT, TOP, RIGHT, BOTTOM, NONE.  If NONE is chosen, then the XLoc and YLoc setting will determine the location of the annotation.")>
       Public Overridable Property PageSideToApplyAnnotation() As String
           Get
               Return _PageSideToApplyAnnotation
           End Get
           Set(ByVal Value As String)
               If _PageSideToApplyAnnotation <> Value Then
                   ' Only the length is enforced. Any text of up to 20 characters is stored, and
                   ' the words listed in the remarks are not validated, nor is case normalised.
                   If Value.Length > 20 Then
                       Throw New MaxLengthExceededException(Value, 20, GetTableName, _
                                                            System.Reflection.MethodBase.GetCurrentMethod.Name())
                   End If
                   MyBase.ValueChanged("PageSideToApplyAnnotation", _PageSideToApplyAnnotation, Value)

                   ' Trimming happens after ValueChanged has already seen the untrimmed input.
                   _PageSideToApplyAnnotation = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent PageSideToApplyAnnotationChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""AnnotationTextDirection"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event AnnotationTextDirectionChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for AnnotationTextDirection.
       ''' </summary>
       ''' <value>AnnotationTextDirection description</value>
       ''' <remarks>Description: The direction the text should take.  Valid values are  LEFT_TO_RIGHT, TOP_TO_BOTTOM, BOTTOM_TO_TOP, RIGHT_TO_LEFT</remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="The direction the text should take.  Valid values are  LEFT_TO_RIGHT, TOP_TO_BOTTOM, BOTTOM_TO_TOP, RIGHT_TO_LEFT", _
           MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AnnotationTextDirection"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The direction the text should take.  Valid values are  LEFT_TO_RIGHT, TOP_TO_BOTTOM, BOTTOM_TO_TOP, RIGHT_TO_LEFT")>
       Public Overridable Property AnnotationTextDirection() As String
           Get
               Return _AnnotationTextDirection
           End Get
           Set(ByVal Value As String)
               ' Same guard with a limit of 50. The direction words in the remarks are not
               ' checked, so any string that fits is stored.
               If _AnnotationTextDirection <> Value Then
                   If Value.Length > 50 Then
                       Throw New MaxLengthExceededException(Value, 50, GetTableName, _
                                                            System.Reflection.MethodBase.GetCurrentMethod.Name())
                   End If
                   MyBase.ValueChanged("AnnotationTextDirection", _AnnotationTextDirection, Value)

                   _AnnotationTextDirection = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent AnnotationTextDirectionChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""Code"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event CodeChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for Code.
       ''' </summary>
       ''' <value>Code description</value>
       ''' <remarks>Description: Code value assigned to the endorsement</remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="Code value assigned to the endorsement", _
           MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Code"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Code value assigned to the endorsement")>
       Public Overridable Property Code() As String
           Get
               Return _Code
           End Get
           Set(ByVal Value As String)
               ' Trimmed and limited to 50 characters. No uniqueness or format check is made on
               ' the code in this setter.
               If _Code <> Value Then
                   If Value.Length > 50 Then
                       Throw New MaxLengthExceededException(Value, 50, GetTableName, _
                                                            System.Reflection.MethodBase.GetCurrentMethod.Name())
                   End If
                   MyBase.ValueChanged("Code", _Code, Value)

                   _Code = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent CodeChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event CreateByUserIDChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for CreateByUserID.
       ''' </summary>
       ''' <value>CreateByUserID description</value>
       ''' <remarks>Description: FK to Party that created the record</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="FK to Party that created the record", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("FK to Party that created the record")>
       Public Overridable Property CreateByUserID() As Int32
           Get
               Return _CreateByUserID
           End Get
           Set(ByVal Value As Int32)
               ' A plain Int32 where 0 is the initial value. Nothing in this class fills it
               ' automatically, so it changes only when a caller assigns it.
               If _CreateByUserID <> Value Then
                   MyBase.ValueChanged("CreateByUserID", _CreateByUserID, Value)

                   _CreateByUserID = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event CreateDateChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for CreateDate.
       ''' </summary>
       ''' <value>CreateDate description</value>
       ''' <remarks>Description: The date/time the stamp record was added to the table</remarks>
       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
           Description:="The date/time the stamp record was added to the table", _
           MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The date/time the stamp record was added to the table")>
       Public Overridable Property CreateDate() As DateTime
           Get
               Return _CreateDate
           End Get
           Set(ByVal Value As DateTime)
               ' DateTime compares by value, so reassigning the same instant is not a change. The
               ' field starts at DateTime.MinValue.
               If _CreateDate <> Value Then
                   MyBase.ValueChanged("CreateDate", _CreateDate, Value)

                   _CreateDate = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event ModifyByUserIDChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for ModifyByUserID.
       ''' </summary>
       ''' <value>ModifyByUserID description</value>
       ''' <remarks>Description: FK to Party that last modified the record</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="FK to Party that last modified the record", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("FK to Party that last modified the record")>
       Public Overridable Property ModifyByUserID() As Int32
           Get
               Return _ModifyByUserID
           End Get
           Set(ByVal Value As Int32)
               ' Like the create fields, this audit column is an ordinary settable property here.
               ' This class does not update it when other properties change.
               If _ModifyByUserID <> Value Then
                   MyBase.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

                   _ModifyByUserID = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event ModifyDateChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for ModifyDate.
       ''' </summary>
       ''' <value>ModifyDate description</value>
       ''' <remarks>Description: The last date/time the record was modified</remarks>
       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
           Description:="The last date/time the record was modified", _
           MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The last date/time the record was modified")>
       Public Overridable Property ModifyDate() As DateTime
           Get
               Return _ModifyDate
           End Get
           Set(ByVal Value As DateTime)
               ' Same value-compare pattern as CreateDate; it starts at DateTime.MinValue and is
               ' only set by explicit assignment.
               If _ModifyDate <> Value Then
                   MyBase.ValueChanged("ModifyDate", _ModifyDate, Value)

                   _ModifyDate = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""EndorsementText"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event EndorsementTextChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for EndorsementText.
       ''' </summary>
       ''' <value>EndorsementText description</value>
       ''' <remarks>Description: Endorsement verbiage.  Use ""||"" (double pipe) to indicate new line. </remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="Endorsement verbiage.  Use """"||"""" (double pipe) to indicate new line. ", _
           MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EndorsementText"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Endorsement verbiage.  Use """"||"""" (double pipe) to indicate new line. ")>
       Public Overridable Property EndorsementText() As String
           Get
               Return _EndorsementText
           End Get
           Set(ByVal Value As String)
               ' There is no length check, because the DBColumn MaxLength is -1 and any length is
               ' accepted. A Nothing value with non-empty stored text fails at Value.Trim, after
               ' ValueChanged has already been called.
               If _EndorsementText <> Value Then
                   MyBase.ValueChanged("EndorsementText", _EndorsementText, Value)

                   ' Only outer whitespace is removed, so the "||" line-break markers inside the
                   ' text survive unchanged.
                   _EndorsementText = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent EndorsementTextChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""Enabled"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event EnabledChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for Enabled.
       ''' </summary>
       ''' <value>Enabled description</value>
       ''' <remarks>Description: A flag to indicate whether the stamp is enabled for use</remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
           Description:="A flag to indicate whether the stamp is enabled for use", _
           MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Enabled"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("A flag to indicate whether the stamp is enabled for use")>
       Public Overridable Property Enabled() As Boolean
           Get
               Return _Enabled
           End Get
           Set(ByVal Value As Boolean)
               ' The field initializer starts it at False, so a newly created row reads as
               ' disabled until this is set.
               If _Enabled <> Value Then
                   MyBase.ValueChanged("Enabled", _Enabled, Value)

                   _Enabled = Value

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent EnabledChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""SpecialUseCode"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event SpecialUseCodeChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for SpecialUseCode.
       ''' </summary>
       ''' <value>SpecialUseCode description</value>
       ''' <remarks>Description: SpecialUseCode for stamp type: 0 = not set | 1 = Normal | 2 = eFile | 3 = eRecord | 4 = eRecordCertify</remarks>
       <DBColumn(True, DbType.Int16, PrimaryKey:=False, _
           Description:="SpecialUseCode for stamp type: 0 = not set | 1 = Normal | 2 = eFile | 3 = eRecord | 4 = eRecordCertify", _
           MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="SpecialUseCode"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("SpecialUseCode for stamp type: 0 = not set | 1 = Normal | 2 = eFile | 3 = eRecord | 4 = eRecordCertify")>
       Public Overridable Property SpecialUseCode() As Int16
           Get
               Return _SpecialUseCode
           End Get
           Set(ByVal Value As Int16)
               ' Int16 setter with no check against the listed codes, so any smallint value is
               ' stored.
               If _SpecialUseCode <> Value Then
                   MyBase.ValueChanged("SpecialUseCode", _SpecialUseCode, Value)

                   _SpecialUseCode = Value

				If Not MyBase._bSuppressDirty Then
					RaiseEvent SpecialUseCodeChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

       <ComponentModel.Description("Event fired when the value in the ""SequenceNumber"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event SequenceNumberChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for SequenceNumber.
       ''' </summary>
       ''' <value>SequenceNumber description</value>
       ''' <remarks>Description: The order for endorsements when used as target pages in an export.  Positive numbers for pre-export endorsements, and negative numbers for post-export endorsements.  A zero indiactes the endorsement is not used as a target page.</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="The order for endorsements when used as target pages in an export.  Positive numbers for pre-export endorsements, and negative numbers for post-export endorsements.  A zero indiactes the endorsement is not used as a target page.", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumber"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The order for endorsements when used as target pages in an export.  Positive numbers for pre-export endorsements, and negative numbers for post-export endorsements.  A zero indiactes the endorsement is not used as a target page.")>
       Public Overridable Property SequenceNumber() As Int32
           Get
               Return _SequenceNumber
           End Get
           Set(ByVal Value As Int32)
               ' Sign and zero are stored as given. Nothing here orders rows or rejects duplicate
               ' sequence numbers across endorsements.
               If _SequenceNumber <> Value Then
                   MyBase.ValueChanged("SequenceNumber", _SequenceNumber, Value)

                   _SequenceNumber = Value

				If Not MyBase._bSuppressDirty Then
					RaiseEvent SequenceNumberChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

       <ComponentModel.Description("Event fired when the value in the ""AnnotationImagePartyID"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event AnnotationImagePartyIDChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for AnnotationImagePartyID.
       ''' </summary>
       ''' <value>AnnotationImagePartyID description</value>
       ''' <remarks>Description: the PartyID from tblParty of the record that contains the image of the stamp in the party images</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="the PartyID from tblParty of the record that contains the image of the stamp in the party images", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AnnotationImagePartyID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("the PartyID from tblParty of the record that contains the image of the stamp in the party images")>
       Public Overridable Property AnnotationImagePartyID() As Int32
           Get
               Return _AnnotationImagePartyID
           End Get
           Set(ByVal Value As Int32)
               ' Only the integer ID is kept. No tblParty row is loaded or verified by this
               ' property.
               If _AnnotationImagePartyID <> Value Then
                   MyBase.ValueChanged("AnnotationImagePartyID", _AnnotationImagePartyID, Value)

                   _AnnotationImagePartyID = Value

				If Not MyBase._bSuppressDirty Then
					RaiseEvent AnnotationImagePartyIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

       <ComponentModel.Description("Event fired when the value in the ""AnnotationImageHeight"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event AnnotationImageHeightChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for AnnotationImageHeight.
       ''' </summary>
       ''' <value>AnnotationImageHeight description</value>
       ''' <remarks>Description: height in inches for the certification stamp</remarks>
       <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
           Description:="height in inches for the certification stamp", _
           MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="AnnotationImageHeight"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("height in inches for the certification stamp")>
       Public Overridable Property AnnotationImageHeight() As Decimal
           Get
               Return _AnnotationImageHeight
           End Get
           Set(ByVal Value As Decimal)
               ' Decimal equality is by value, so changing 1.0 to 1.00 compares equal and counts
               ' as no change, even though the scale differs.
               If _AnnotationImageHeight <> Value Then
                   MyBase.ValueChanged("AnnotationImageHeight", _AnnotationImageHeight, Value)

                   _AnnotationImageHeight = Value

				If Not MyBase._bSuppressDirty Then
					RaiseEvent AnnotationImageHeightChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

       <ComponentModel.Description("Event fired when the value in the ""AnnotationImagePosition"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event AnnotationImagePositionChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for AnnotationImagePosition.
       ''' </summary>
       ''' <value>AnnotationImagePosition description</value>
       ''' <remarks>Description: BEFORETEXT or AFTERTEXT</remarks>
       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
           Description:="BEFORETEXT or AFTERTEXT", _
           MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AnnotationImagePosition"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("BEFORETEXT or AFTERTEXT")>
       Public Overridable Property AnnotationImagePosition() As String
           Get
               Return _AnnotationImagePosition
           End Get
           Set(ByVal Value As String)
               If _AnnotationImagePosition <> Value Then
                   ' Limit of 20. BEFORETEXT and AFTERTEXT are not enforced, so any fitting text
                   ' is accepted.
                   If Value.Length > 20 Then
                       Throw New MaxLengthExceededException(Value, 20, GetTableName, _
                                                            System.Reflection.MethodBase.GetCurrentMethod.Name())
                   End If
                   MyBase.ValueChanged("AnnotationImagePosition", _AnnotationImagePosition, Value)

                   ' Trimmed like the other text columns, so leading and trailing spaces never
                   ' reach the stored value.
                   _AnnotationImagePosition = Value.Trim

                   If Not MyBase._bSuppressDirty Then
                       RaiseEvent AnnotationImagePositionChanged(Me, System.EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <ComponentModel.Description("Event fired when the value in the ""StampFirstPageOnly"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event StampFirstPageOnlyChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for StampFirstPageOnly.
       ''' </summary>
       ''' <value>StampFirstPageOnly description</value>
       ''' <remarks>Description: Flag to indicate whether or not to stamp only the first page.</remarks>
       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
           Description:="Flag to indicate whether or not to stamp only the first page.", _
           MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="StampFirstPageOnly"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Flag to indicate whether or not to stamp only the first page.")>
       Public Overridable Property StampFirstPageOnly() As Boolean
           Get
               Return _StampFirstPageOnly
           End Get
           Set(ByVal Value As Boolean)
               ' Same Boolean change-only pattern; it starts False from its field initializer.
               If _StampFirstPageOnly <> Value Then
                   MyBase.ValueChanged("StampFirstPageOnly", _StampFirstPageOnly, Value)

                   _StampFirstPageOnly = Value

				If Not MyBase._bSuppressDirty Then
					RaiseEvent StampFirstPageOnlyChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

       <ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes."), _
        ComponentModel.Category("Field Change Events")>
       Public Event CourtIDChanged As EventHandler

       ''' <summary>
       ''' Gets or sets the value for CourtID.
       ''' </summary>
       ''' <value>CourtID description</value>
       ''' <remarks>Description: ID from tblCourt to which this record is related.</remarks>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
           Description:="ID from tblCourt to which this record is related.", _
           MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("ID from tblCourt to which this record is related.")>
       Public Overridable Property CourtID() As Int32
           Get
               Return _CourtID
           End Get
           Set(ByVal Value As Int32)
               ' Only the integer key is stored. Unlike EndorsementID, there is no cached related
               ' object to reset when it changes.
               If _CourtID <> Value Then
                   MyBase.ValueChanged("CourtID", _CourtID, Value)

                   _CourtID = Value

				If Not MyBase._bSuppressDirty Then
					RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

#Region "Child Classes"

       ''' <summary>
       ''' The attributes describe the link from tblDocumentEndorsement.EndorsementID to this
       ''' table's EndorsementID, with CascadeSave set. The getter below builds and loads the
       ''' collection itself.
       ''' </summary>
       <ForeignKeyTable("tblDocumentEndorsement", "EndorsementID", "tblEndorsement", "EndorsementID", CascadeSave:=True)> _
       <ComponentModel.Description("Returns a Collection of rows from dbo.tblEndorsement " & _
                                   "((tblEndorsement table has no MS_Description Extended Property)) " & _
                                   "based on values of EndorsementID ")> _
       <ComponentModel.Category("ForeignKeyChildProperty")>
       Public Overridable ReadOnly Property DocumentEndorsements() As FENRIZA.Court.Business.cDocumentEndorsements
           Get

               ' Built once and cached. Later reads return the same object until the EndorsementID
               ' setter or Dispose sets the field back to Nothing.
               If _FKT_DocumentEndorsements Is Nothing Then
                   ' Created with the inherited _DB_ and the raw _GlobalClass, which is Nothing
                   ' when this row relies on the shared global object.
                   _FKT_DocumentEndorsements = New FENRIZA.Court.Business.cDocumentEndorsements(_DB_, _GlobalClass)

                   ' A row whose ID is 0 or less has no saved key, so no query runs and an empty
                   ' but linked collection is returned. Example: a new endorsement with ID 0 gets
                   ' an empty collection, while ID 12 loads every tblDocumentEndorsement row whose
                   ' EndorsementID is 12.
                   If Me.ID > 0 Then
                       Dim sSql As String
                       ' The column list and table name come from the child collection, so the
                       ' SELECT always matches its field set. WITH (NOLOCK) is the SQL Server hint
                       ' that reads without shared locks, so uncommitted rows can be returned.
                       sSql = "SELECT " & _FKT_DocumentEndorsements.GetCSVListofDBFields() & " FROM " & _
                                          _FKT_DocumentEndorsements.GetTableName & " WITH (NOLOCK) " & _
                                           "WHERE EndorsementID = @EndorsementID"

                       Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sSql)
                       ' The key is sent as the @EndorsementID parameter rather than being
                       ' concatenated into the SQL text. It reads the same _EndorsementID that the
                       ' ID test above used.
                       cmd.Parameters.Add(MyBase._DB.Param("@EndorsementID", EndorsementID))
                       ' On any load failure, the partly filled collection is discarded before the
                       ' exception is rethrown. The cache stays empty, so the next read retries
                       ' the query instead of returning partial rows.
                       Try
                           _FKT_DocumentEndorsements.Load(cmd)
                       Catch
                           _FKT_DocumentEndorsements = Nothing
                           Throw
                       Finally
                           ' The command is disposed whether the load succeeds or throws.
                           cmd.Dispose()
                       End Try
                   End If

                   ' The back-references are set after loading, so every returned collection,
                   ' loaded or empty, points at this row before InitChildClass runs.
                   _FKT_DocumentEndorsements.ParentItem = Me
                   _FKT_DocumentEndorsements.ParentEndorsement = Me
                   ' The inherited InitChildClass runs once per build of the collection, because
                   ' the cache prevents the block from running again until it is cleared.
                   InitChildClass(_FKT_DocumentEndorsements)

               End If

               ' Returns the cached instance. Callers share it, so changes they make to it are
               ' visible to later reads of this property.
               Return _FKT_DocumentEndorsements
           End Get
	End Property

#End Region

       ''' <summary>
       ''' Base disposal runs first, then the cached child collection and the global reference are
       ''' released. The child collection is only set to Nothing here, not disposed.
       ''' </summary>
       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           MyBase.Dispose(disposing)
           _FKT_DocumentEndorsements = Nothing
           _GlobalClass = Nothing
       End Sub

''' <summary>
''' Backing field shared by ID and EndorsementID. The value 0 means no saved key, which
''' DocumentEndorsements treats as nothing to load.
''' </summary>
Protected _EndorsementID As Int32 = 0

Protected _XLoc As Int32 = 0

Protected _YLoc As Int32 = 0

Protected _FontSize As Int32 = 0

''' <summary>
''' Text fields start as String.Empty, so their getters return an empty string rather than Nothing
''' on a fresh row.
''' </summary>
Protected _FontName As String = String.Empty

Protected _TextColor As String = String.Empty

Protected _AddWhiteSpace As Boolean = False

Protected _PreserveOriginalImageDimensions As Boolean = False

Protected _PageSideToApplyAnnotation As String = String.Empty

Protected _AnnotationTextDirection As String = String.Empty

Protected _Code As String = String.Empty

Protected _CreateByUserID As Int32 = 0

''' <summary>
''' Date fields start at DateTime.MinValue until they are assigned.
''' </summary>
Protected _CreateDate As DateTime = DateTime.MinValue

Protected _ModifyByUserID As Int32 = 0

Protected _ModifyDate As DateTime = DateTime.MinValue

Protected _EndorsementText As String = String.Empty

Protected _Enabled As Boolean = False

Protected _SpecialUseCode As Int16 = 0

Protected _SequenceNumber As Int32 = 0

Protected _AnnotationImagePartyID As Int32 = 0

''' <summary>
''' Assigning Nothing to a Decimal gives its default, 0, so the height starts at zero.
''' </summary>
Protected _AnnotationImageHeight As Decimal = Nothing

Protected _AnnotationImagePosition As String = String.Empty

Protected _StampFirstPageOnly As Boolean = False

Protected _CourtID As Int32 = 0

''' <summary>
''' Cache for the lazily loaded child rows. Nothing means the rows are not loaded yet or were
''' invalidated by a key change or Dispose.
''' </summary>
Protected _FKT_DocumentEndorsements As FENRIZA.Court.Business.cDocumentEndorsements = Nothing

	End Class
