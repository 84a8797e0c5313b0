' Keeps one tblTemplateObject row in memory as a MustInherit base. A row links a template to a
' field, a sub-template, or display and layout settings for that object. Each column has a
' protected backing field, an Overridable property whose DBColumn attribute carries the column
' metadata, and a matching Changed event. Every setter in the database-field region runs the same
' sequence: leave when the value is unchanged, reject strings over their column limit, report old
' and new values to ValueChanged, store the value (strings trimmed), then raise the Changed event
' unless _bSuppressDirty is set. The constructors keep a cGlobal and database only when they
' differ from the shared ones, then call Init, and Dispose releases the kept cGlobal.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.DL
''' <summary>
''' The FENRIZATableInfo attribute ties this class to tblTemplateObject and names cTemplateObject
''' and cTemplateObjects as its single and collection classes. Its flags mark the table as an admin
''' class with a global pointer and with both audit and modify tracking left enabled. The
''' ComponentModel Category and Description attributes only describe the class to designers and
''' property grids.
''' </summary>
<Serializable(),
FENRIZATableInfo("tblTemplateObject", "Links template objects to a template.  Template objects can be fields or other templates.   For example, in a Q/A grid, each template object represents a row.", FENRIZATableInfo.eClassType.SingleClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplateObject", CollectionClassName:="cTemplateObjects", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False),
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Links template objects to a template.  Template objects can be fields or other templates.   For example, in a Q/A grid, each template object represents a row. - Individual Row Class for the tblTemplateObject Table")> _
Public MustInherit Class cBaseTemplateObject : Inherits FENRIZABaseClassItem

#Region "   Class Data "
   ''' <summary>
   ''' Holds a per-instance cGlobal only when the constructor received one that is not
   ''' GlobalsShared. Nothing means the instance follows the shared globals, and Dispose resets the
   ''' field to Nothing.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Resolves the globals on every read rather than caching them. An instance built with Nothing
   ''' or with GlobalsShared therefore sees whatever GlobalsShared refers to at the moment of the
   ''' call, even if that shared reference is replaced later.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         ' A non-Nothing _GlobalClass always wins, so a pinned cGlobal keeps being used after the
         ' shared globals change, until Dispose clears it.
         If _GlobalClass IsNot Nothing Then
            Return _GlobalClass
         Else
            ' This fallback serves three cases: the parameterless constructor, a constructor call
            ' with Nothing or with the shared object, and any read after Dispose.
            Return GlobalsShared
         End If
      End Get
   End Property


   '  These are the new fields for the new version
   '  They correspond to columns in tblTemplateObject
   Protected _TemplateObjectID As Integer = Nothing
   ''' <summary>
   ''' Assigning Nothing to an Integer in VB gives 0, so a new instance holds TemplateID 0, the same
   ''' value the column's DBColumn default names.
   ''' </summary>
   Protected _TemplateID As Integer = Nothing
   ''' <summary>
   ''' Starts at 0. The attribute describes a non-zero value as naming a template that the parent
   ''' template contains.
   ''' </summary>
   Protected _SubTemplateID As Integer = Nothing
   ''' <summary>
   ''' String backing fields start as String.Empty rather than Nothing. Getters therefore return ""
   ''' on a fresh instance, and the first setter comparison runs against an empty string.
   ''' </summary>
   Protected _FieldTableName As String = String.Empty
   Protected _FieldName As String = String.Empty
   ''' <summary>
   ''' FieldQuestion is the only string column here with a 5000-character limit. The other bounded
   ''' strings use 50, 255 or 500.
   ''' </summary>
   Protected _FieldQuestion As String = String.Empty
   ''' <summary>
   ''' Starts empty. Its setter checks only the 50-character length and does not check the value
   ''' against the list given in its description.
   ''' </summary>
   Protected _ObjectType As String = String.Empty
   ''' <summary>
   ''' A new instance holds 0 here, although the column description calls the position 1 based.
   ''' Until a caller assigns a sequence, the in-memory value is 0.
   ''' </summary>
   Protected _RowSequence As Integer = Nothing
   Protected _DisplayClass As String = String.Empty
   Protected _DisplayFieldName As String = String.Empty
   Protected _DisplayValueField As String = String.Empty
   Protected _DisplayDescriptionField As String = String.Empty
   Protected _DisplayFilter As String = String.Empty
   Protected _RowStyle As String = String.Empty
   ''' <summary>
   ''' A new instance holds 0 here, while the DBColumn attribute on ColumnSequence names ((1)) as
   ''' its default. The in-memory start value does not come from that attribute text.
   ''' </summary>
   Protected _ColumnSequence As Integer = Nothing
   Protected _LookupClass As String = String.Empty
   Protected _LookupValueField As String = String.Empty
   Protected _LookupColumns As String = String.Empty
   ''' <summary>
   ''' Assigning Nothing to a Boolean gives False, so IsRequired, FieldReadOnly, UniqueOn and
   ''' ShowOnWeb all start False.
   ''' </summary>
   Protected _IsRequired As Boolean = Nothing
   Protected _FieldReadOnly As Boolean = Nothing
   ''' <summary>
   ''' FieldVisible also starts False in memory, while its DBColumn attribute names ((1)) as the
   ''' default. Code that relies on a fresh instance being visible must set the property itself.
   ''' </summary>
   Protected _FieldVisible As Boolean = Nothing
   Protected _DefaultValue As String = String.Empty
   Protected _DataFormat As String = String.Empty
   Protected _ComboListValue As String = String.Empty
   Protected _UniqueOn As Boolean = Nothing
   Protected _ToolTipText As String = String.Empty
   ''' <summary>
   ''' XLeft, XRight, YTop and YBottom all start at 0. No code here checks that XLeft is at most
   ''' XRight or that YTop is at most YBottom.
   ''' </summary>
   Protected _XLeft As Integer = Nothing
   Protected _XRight As Integer = Nothing
   Protected _YTop As Integer = Nothing
   Protected _YBottom As Integer = Nothing
   Protected _FontStyle As String = String.Empty
   Protected _FontName As String = String.Empty
   ''' <summary>
   ''' FontSize and FontSizeQuestion start at 0. Their DBColumn defaults are empty strings, so the
   ''' attribute names no other starting size.
   ''' </summary>
   Protected _FontSize As Integer = Nothing
   Protected _FontStyleQuestion As String = String.Empty
   Protected _FontNameQuestion As String = String.Empty
   Protected _FontSizeQuestion As Integer = Nothing
   Protected _CreateByUserID As Integer = Nothing
   ''' <summary>
   ''' Assigning Nothing to a Date gives Date.MinValue, midnight on 1 January of year 1, so
   ''' CreateDate reads as that value until it is assigned.
   ''' </summary>
   Protected _CreateDate As Date = Nothing
   Protected _ModifyByUserID As Integer = Nothing
   ''' <summary>
   ''' ModifyDate starts at Date.MinValue just like CreateDate. Its setter compares against that
   ''' value on the first assignment.
   ''' </summary>
   Protected _ModifyDate As Date = Nothing

   ''' <summary>
   ''' Restriction, RightName and ShowOnWeb use the same backing-field pattern as the block above.
   ''' </summary>
   Protected _Restriction As String = String.Empty
   Protected _RightName As String = String.Empty
   Protected _ShowOnWeb As Boolean = Nothing

#End Region

#Region "   Class Constructor(s) "

   ''' <summary>
   ''' The order here matters. Base construction runs first with pDB, then the optional globals and
   ''' database are pinned, and Init runs last. Because Init is Overridable, this call runs the
   ''' most-derived override, and in VB that override runs before the derived class's own field
   ''' initializers and constructor body. An override must not depend on state that the derived
   ''' constructor sets.
   ''' </summary>
   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB)

      ' Passing GlobalsShared itself leaves _GlobalClass as Nothing rather than storing a copy of
      ' the reference. GlobalClass then keeps reading the live shared reference, so the instance
      ' follows any later replacement of the shared globals.
      If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
         _GlobalClass = pGlobal
      End If

      ' _DB_ is written only for a database other than DataBaseShared. When pDB is Nothing or is
      ' the shared database, _DB_ keeps whatever base construction left in it.
      If pDB IsNot Nothing AndAlso Not pDB Is DataBaseShared Then
         _DB_ = pDB
      End If

      '  Intitialize the class.  
      'This SUB MUST set the following items:
      '  1.  _ThisTableName
      '  2.  _AuditTableName(if auditing is used)
      '  3.  _HasChildTable if this table has children
      Me.Init()

   End Sub
   ''' <summary>
   ''' No per-instance globals or database are kept here, so GlobalClass always answers with
   ''' GlobalsShared for instances built this way. Init still runs so that _HasChildTable is set.
   ''' </summary>
   Public Sub New()
      MyBase.New()
      '  use the active database
      Me.Init()
   End Sub
   ''' <summary>
   ''' MyBase.Init runs first, so this class's settings overwrite anything the base assigns to the
   ''' same fields. A derived override has to call MyBase.Init to keep _HasChildTable set.
   ''' </summary>
   Public Overrides Sub Init()
      MyBase.Init()

      ' Marks this row type as having no child table. Because this runs after MyBase.Init, it
      ' replaces any value the base set.
      _HasChildTable = False
   End Sub

   ''' <summary>
   ''' These attributes keep the parent collection out of data binding, list binding and
   ''' property-grid browsing. Designers and bound grids therefore do not treat the parent as a
   ''' column.
   ''' </summary>
   <System.ComponentModel.Bindable(False), _
   System.ComponentModel.ListBindable(False), _
   System.ComponentModel.Browsable(False), _
   System.ComponentModel.Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentTemplateObjects() As cTemplateObjects
      Get
         ' Returns the base class's ParentCollection, exposed as the cTemplateObjects type. It
         ' holds only whatever collection the base has attached, and may be Nothing when none is
         ' attached.
         Return ParentCollection
      End Get
   End Property

   ''' <summary>
   ''' Maps the generic ID of the base class onto the primary-key field. Unlike the TemplateObjectID
   ''' setter, this setter writes _TemplateObjectID directly, with no equality guard, no
   ''' ValueChanged call and no TemplateObjectIDChanged event. For example, ID = 42 on a row holding
   ''' 7 changes the key silently, while TemplateObjectID = 42 reports 7 to 42 and raises the event.
   ''' </summary>
   Public Overrides Property ID() As Integer
      Get
         ' Reads the same backing field as TemplateObjectID, so both properties always return the
         ' same value.
         Return _TemplateObjectID
      End Get
      Set(ByVal Value As Integer)
         ' Bypasses change tracking entirely. _bSuppressDirty has no effect here because no event
         ' is raised either way.
         _TemplateObjectID = Value
      End Set
   End Property
#End Region

#Region "   Property changed event wrappers "

   '' ''********************************************************************************
   '' ''	TemplateObjectIDChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""TemplateObjectID"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event TemplateObjectIDChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	TemplateIDChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""TemplateID"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event TemplateIDChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	SubTemplateIDChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""SubTemplateID"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event SubTemplateIDChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FieldTableNameChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FieldTableName"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldTableNameChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FieldNameChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FieldName"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldNameChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FieldQuestionChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FieldQuestion"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldQuestionChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ObjectTypeChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ObjectType"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ObjectTypeChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	RowSequenceChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""RowSequence"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event RowSequenceChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DisplayClassChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DisplayClass"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DisplayClassChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DisplayFieldNameChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DisplayFieldName"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DisplayFieldNameChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DisplayValueFieldChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DisplayValueField"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DisplayValueFieldChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DisplayDescriptionFieldChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DisplayDescriptionField"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DisplayDescriptionFieldChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DisplayFilterChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DisplayFilter"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DisplayFilterChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	RowStyleChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""RowStyle"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event RowStyleChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ColumnSequenceChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ColumnSequence"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ColumnSequenceChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	LookupClassChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""LookupClass"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupClassChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	LookupValueFieldChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""LookupValueField"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupValueFieldChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	LookupColumnsChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""LookupColumns"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event LookupColumnsChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	IsRequiredChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""IsRequired"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event IsRequiredChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FieldReadOnlyChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FieldReadOnly"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldReadOnlyChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FieldVisibleChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FieldVisible"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FieldVisibleChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DefaultValueChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DefaultValue"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DefaultValueChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	DataFormatChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""DataFormat"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event DataFormatChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ComboListValueChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ComboListValue"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ComboListValueChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	UniqueOnChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""UniqueOn"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event UniqueOnChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ToolTipTextChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ToolTipText"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ToolTipTextChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	XLeftChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""XLeft"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event XLeftChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	XRightChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""XRight"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event XRightChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	YTopChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""YTop"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event YTopChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	YBottomChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""YBottom"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event YBottomChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FontStyleChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FontStyle"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FontStyleChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FontNameChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FontName"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FontNameChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FontSizeChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FontSize"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FontSizeChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FontStyleQuestionChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FontStyleQuestion"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FontStyleQuestionChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FontNameQuestionChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FontNameQuestion"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FontNameQuestionChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	FontSizeQuestionChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""FontSizeQuestion"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event FontSizeQuestionChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	CreateByUserIDChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	CreateDateChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateDateChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ModifyByUserIDChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ModifyDateChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyDateChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	RestrictionChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""Restriction"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event RestrictionChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	RightNameChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""RightName"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event RightNameChanged As System.EventHandler
   '' ''********************************************************************************
   '' ''	ShowOnWebChanged Event
   '' ''********************************************************************************
   <System.ComponentModel.Description("Event fired when the value in the ""ShowOnWeb"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
   Public Event ShowOnWebChanged As System.EventHandler


#End Region

#Region " Properties to / from Database Fields "

   '   New fields for new version
   <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblTemplateObject.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TemplateObjectID"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Primary key/identity field for tblTemplateObject.")> _
   Public Overridable Property TemplateObjectID() As Integer
      Get
         ' The DBColumn attribute on this property passes False as its first argument, where every
         ' other column passes True, and it alone carries PrimaryKey:=True.
         Return _TemplateObjectID
      End Get
      Set(ByVal Value As Integer)
         ' Assigning the value already held, such as 7 over 7, leaves at once. Repeated
         ' assignments then produce neither a ValueChanged call nor an event.
         If _TemplateObjectID <> Value Then
            ' ValueChanged is called before the field is overwritten, so it receives the true old
            ' value. Moving this line after the assignment would pass the new value twice.
            ValueChanged("TemplateObjectID", _TemplateObjectID, Value)
            _TemplateObjectID = Value
            ' _bSuppressDirty gates only the event. ValueChanged above has already run, so
            ' suppression silences listeners but does not skip the ValueChanged call.
            If Not _bSuppressDirty Then
               ' The event carries EventArgs.Empty, so handlers must read the new value back from
               ' the sender's property.
               RaiseEvent TemplateObjectIDChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TemplateID from tblTemplate to link template objects to templates.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TemplateID"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("TemplateID from tblTemplate to link template objects to templates.")> _
   Public Overridable Property TemplateID() As Integer
      Get
         ' Holds the tblTemplate key that this object belongs to.
         Return _TemplateID
      End Get
      Set(ByVal Value As Integer)
         ' Integers compare by value, so changing 0 to 5 passes the guard and reports 0 to 5,
         ' while assigning 5 again does nothing.
         If _TemplateID <> Value Then
            ValueChanged("TemplateID", _TemplateID, Value)
            _TemplateID = Value
            If Not _bSuppressDirty Then
               ' Raised only after the field holds the new value, so a handler reading TemplateID
               ' sees the updated number.
               RaiseEvent TemplateIDChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates that the parent Template (TemplateID) cantains another template(SubTemplateID).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SubTemplateID"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Indicates that the parent Template (TemplateID) cantains another template(SubTemplateID).")> _
   Public Overridable Property SubTemplateID() As Integer
      Get
         ' Holds the contained template's key when this object is a sub-template, and 0 on a fresh
         ' instance.
         Return _SubTemplateID
      End Get
      Set(ByVal Value As Integer)
         ' The setter does not check that SubTemplateID differs from TemplateID, so a template
         ' pointing to itself is accepted here.
         If _SubTemplateID <> Value Then
            ValueChanged("SubTemplateID", _SubTemplateID, Value)
            _SubTemplateID = Value
            If Not _bSuppressDirty Then
               RaiseEvent SubTemplateIDChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   ''' <summary>
   ''' This is the first string column with a length limit. The pattern set here is repeated by
   ''' every bounded string property below, with only the limit changing.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Table or Class Name that this Question Row Uses for Data", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Table or Class Name that this Question Row Uses for Data")> _
   Public Overridable Property FieldTableName() As String
      Get
         ' Returns the stored text, which is always the trimmed form of the last value that passed
         ' the guard.
         Return _FieldTableName
      End Get
      Set(ByVal Value As String)
         ' VB's string <> treats Nothing as equal to "". Assigning Nothing while the field is
         ' empty is therefore ignored, but assigning Nothing while it holds text reaches
         ' Value.Length and raises a NullReferenceException.
         If _FieldTableName <> Value Then
            ' The limit is checked on the untrimmed value. A 48-character name with three trailing
            ' spaces is 51 characters long and is rejected, even though the 48 characters it would
            ' store fit.
            If Value.Length > 50 Then
               ' The exception receives the offending value, the limit, the table name and the
               ' current method's name. Inside a property setter, that name is the setter's
               ' compiled name, set_FieldTableName.
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ' ValueChanged receives the value as passed in, before trimming. It can therefore see
            ' surrounding spaces that never reach the field.
            ValueChanged("FieldTableName", _FieldTableName, Value)
            ' Trim runs only after the length check. Assigning "  cCase  " stores "cCase", and
            ' assigning "  cCase  " again compares unequal to "cCase" and runs the whole setter a
            ' second time.
            _FieldTableName = Value.Trim
            If Not _bSuppressDirty Then
               ' Raised after the trimmed value is stored, so handlers read the trimmed text.
               RaiseEvent FieldTableNameChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The field name from the table or class", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("The field name from the table or class")> _
   Public Overridable Property FieldName() As String
      Get
         ' Returns the trimmed field name last stored, or "" on a fresh instance.
         Return _FieldName
      End Get
      Set(ByVal Value As String)
         ' The guard compares against the trimmed stored value, so reassigning the same text with
         ' surrounding spaces still counts as a change.
         If _FieldName <> Value Then
            ' The limit is 50 characters of untrimmed input. Exactly 50 characters pass, and 51
            ' throw before any state changes.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("FieldName", _FieldName, Value)
            ' Stored trimmed, so leading or trailing spaces never reach this field.
            _FieldName = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent FieldNameChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Text to display in the label on the screen.", MaxLength:=5000, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldQuestion"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Text to display in the label on the screen.")> _
   Public Overridable Property FieldQuestion() As String
      Get
         ' Returns the label text last stored, trimmed at both ends.
         Return _FieldQuestion
      End Get
      Set(ByVal Value As String)
         If _FieldQuestion <> Value Then
            ' The limit here is 5000 rather than 50. Text of 5000 characters passes, and 5001
            ' characters throws MaxLengthExceededException with 5000 as the limit.
            If Value.Length > 5000 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 5000, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("FieldQuestion", _FieldQuestion, Value)
            ' Trim also strips line breaks and other whitespace at the ends of multi-line label
            ' text, while breaks inside the text stay.
            _FieldQuestion = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent FieldQuestionChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Denotes the type of object Editor to add to the form. Value list:  txt, cbo, dtp, header for Headers", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ObjectType"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Denotes the type of object Editor to add to the form. Value list:  txt, cbo, dtp, header for Headers")> _
   Public Overridable Property ObjectType() As String
      Get
         ' Returns the editor kind last stored, trimmed.
         Return _ObjectType
      End Get
      Set(ByVal Value As String)
         ' The comparison is case-sensitive under VB's default Option Compare Binary, so "txt" and
         ' "TXT" count as different values and trigger a change.
         If _ObjectType <> Value Then
            ' Only the length is enforced. A value outside the editor kinds named in the
            ' description is still stored if it fits in 50 characters.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("ObjectType", _ObjectType, Value)
            _ObjectType = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent ObjectTypeChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Row Sequenence position (1 based)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RowSequence"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Row Sequenence position (1 based)")> _
   Public Overridable Property RowSequence() As Integer
      Get
         ' Returns the stored position, which is 0 until a value is assigned.
         Return _RowSequence
      End Get
      Set(ByVal Value As Integer)
         ' No range check is made, so 0 and negative positions are accepted and stored as given.
         If _RowSequence <> Value Then
            ValueChanged("RowSequence", _RowSequence, Value)
            _RowSequence = Value
            If Not _bSuppressDirty Then
               RaiseEvent RowSequenceChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Class associated with the translated value, assumes child of field table Name or g. For globals", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisplayClass"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Class associated with the translated value, assumes child of field table Name or g. For globals")> _
   Public Overridable Property DisplayClass() As String
      Get
         ' Returns the trimmed class name last stored.
         Return _DisplayClass
      End Get
      Set(ByVal Value As String)
         ' The name is not checked against any class; the setter only enforces length and trims.
         If _DisplayClass <> Value Then
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("DisplayClass", _DisplayClass, Value)
            ' Stored trimmed, so the name can be compared later without stray spaces.
            _DisplayClass = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DisplayClassChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If using a translated class, Use this for the Field Name", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisplayFieldName"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("If using a translated class, Use this for the Field Name")> _
   Public Overridable Property DisplayFieldName() As String
      Get
         ' Returns the trimmed display field name.
         Return _DisplayFieldName
      End Get
      Set(ByVal Value As String)
         If _DisplayFieldName <> Value Then
            ' The limit is 50 characters, measured before trimming, as in the other 50-character
            ' columns.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("DisplayFieldName", _DisplayFieldName, Value)
            _DisplayFieldName = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DisplayFieldNameChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Value Field", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisplayValueField"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Value Field")> _
   Public Overridable Property DisplayValueField() As String
      Get
         ' Returns the trimmed value-field name.
         Return _DisplayValueField
      End Get
      Set(ByVal Value As String)
         If _DisplayValueField <> Value Then
            ' Input longer than 50 characters throws before ValueChanged runs, so a rejected value
            ' leaves no change recorded.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("DisplayValueField", _DisplayValueField, Value)
            _DisplayValueField = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DisplayValueFieldChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Description field showed next to a code when you use a Display Translation (optional)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisplayDescriptionField"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("The Description field showed next to a code when you use a Display Translation (optional)")> _
   Public Overridable Property DisplayDescriptionField() As String
      Get
         ' Returns the trimmed description-field name, or "" when none has been set.
         Return _DisplayDescriptionField
      End Get
      Set(ByVal Value As String)
         If _DisplayDescriptionField <> Value Then
            ' The 50-character limit applies to the raw input, so padding can push a short name
            ' over it.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("DisplayDescriptionField", _DisplayDescriptionField, Value)
            _DisplayDescriptionField = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DisplayDescriptionFieldChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   ''' <summary>
   ''' MaxLength:=-1 marks an unbounded column, and this setter has no length check.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Filter Object to Filter out values for this class", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisplayFilter"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Filter Object to Filter out values for this class")> _
   Public Overridable Property DisplayFilter() As String
      Get
         ' Returns the trimmed filter text last stored.
         Return _DisplayFilter
      End Get
      Set(ByVal Value As String)
         ' With no length check, Value.Trim below is the first use of Value. Assigning Nothing
         ' over a non-empty filter raises a NullReferenceException there, after ValueChanged has
         ' already run.
         If _DisplayFilter <> Value Then
            ValueChanged("DisplayFilter", _DisplayFilter, Value)
            ' Only the ends are trimmed; whitespace inside the filter text is kept as given.
            _DisplayFilter = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DisplayFilterChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   ''' <summary>
   ''' RowStyle is unbounded like DisplayFilter, with no length check.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Contains Information about the rows visual style", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RowStyle"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Contains Information about the rows visual style")> _
   Public Overridable Property RowStyle() As String
      Get
         ' Returns the trimmed style text.
         Return _RowStyle
      End Get
      Set(ByVal Value As String)
         ' A different style string passes the guard even if it describes the same style, because
         ' the comparison is plain text.
         If _RowStyle <> Value Then
            ValueChanged("RowStyle", _RowStyle, Value)
            ' Stored trimmed. Because no limit applies, text of any length is accepted.
            _RowStyle = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent RowStyleChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   ''' <summary>
   ''' The column default named in this attribute is 1, while the backing field starts at 0.
   ''' </summary>
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Column Sequence if applicable", MaxLength:=4, DefaultValue:="((1))", NativeType:="int", OBTS:=False, ColumnName:="ColumnSequence"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Column Sequence if applicable")> _
   Public Overridable Property ColumnSequence() As Integer
      Get
         ' Returns 0 on a fresh instance until a sequence is assigned.
         Return _ColumnSequence
      End Get
      Set(ByVal Value As Integer)
         ' Any integer is accepted, including 0 and negative numbers.
         If _ColumnSequence <> Value Then
            ValueChanged("ColumnSequence", _ColumnSequence, Value)
            _ColumnSequence = Value
            If Not _bSuppressDirty Then
               RaiseEvent ColumnSequenceChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Contains Name of Lookup collection class (If applicable),assumes child of field table Name or g. For globals", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupClass"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Contains Name of Lookup collection class (If applicable),assumes child of field table Name or g. For globals")> _
   Public Overridable Property LookupClass() As String
      Get
         ' Returns the trimmed lookup collection class name.
         Return _LookupClass
      End Get
      Set(ByVal Value As String)
         If _LookupClass <> Value Then
            ' Lookup class names are limited to 50 characters of raw input.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("LookupClass", _LookupClass, Value)
            ' Stored trimmed; no check confirms that a class of that name exists.
            _LookupClass = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent LookupClassChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Contains the field name to return a value from the lookup class to eventually populate the resulting Answer", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupValueField"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Contains the field name to return a value from the lookup class to eventually populate the resulting Answer")> _
   Public Overridable Property LookupValueField() As String
      Get
         ' Returns the trimmed lookup value field name.
         Return _LookupValueField
      End Get
      Set(ByVal Value As String)
         If _LookupValueField <> Value Then
            ' The 50-character limit is checked before Trim, as in the other bounded columns.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("LookupValueField", _LookupValueField, Value)
            _LookupValueField = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent LookupValueFieldChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Contains FENRIZA Columns Collection Serialized Data for Lookups", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupColumns"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Contains FENRIZA Columns Collection Serialized Data for Lookups")> _
   Public Overridable Property LookupColumns() As String
      Get
         ' Returns the serialized column data as last stored, trimmed at both ends.
         Return _LookupColumns
      End Get
      Set(ByVal Value As String)
         ' The comparison is a full string compare. For long serialized data, any one-character
         ' difference counts as a change and raises LookupColumnsChanged.
         If _LookupColumns <> Value Then
            ValueChanged("LookupColumns", _LookupColumns, Value)
            ' Unbounded, so only Trim is applied. The text is stored as given apart from its ends,
            ' and is not parsed here.
            _LookupColumns = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent LookupColumnsChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this field is required to be filled out (True) or can be left blank (False).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IsRequired"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Indicates if this field is required to be filled out (True) or can be left blank (False).")> _
   Public Overridable Property IsRequired() As Boolean
      Get
         ' Returns False on a fresh instance.
         Return _IsRequired
      End Get
      Set(ByVal Value As Boolean)
         ' Booleans compare directly, so setting False on a fresh instance does nothing, while
         ' setting True reports False to True.
         If _IsRequired <> Value Then
            ValueChanged("IsRequired", _IsRequired, Value)
            _IsRequired = Value
            If Not _bSuppressDirty Then
               RaiseEvent IsRequiredChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the field is read only (True) or editable (False).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FieldReadOnly"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Indicates if the field is read only (True) or editable (False).")> _
   Public Overridable Property FieldReadOnly() As Boolean
      Get
         ' Returns False until set, matching the ((0)) default in the attribute.
         Return _FieldReadOnly
      End Get
      Set(ByVal Value As Boolean)
         ' Only a real flip between True and False reaches ValueChanged and the event.
         If _FieldReadOnly <> Value Then
            ValueChanged("FieldReadOnly", _FieldReadOnly, Value)
            _FieldReadOnly = Value
            If Not _bSuppressDirty Then
               RaiseEvent FieldReadOnlyChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the field is visible on the screen.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="FieldVisible"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Indicates if the field is visible on the screen.")> _
   Public Overridable Property FieldVisible() As Boolean
      Get
         ' Returns False on a fresh instance, although the column default in the attribute is
         ' ((1)).
         Return _FieldVisible
      End Get
      Set(ByVal Value As Boolean)
         ' On a fresh instance, the first assignment of True is a change and raises
         ' FieldVisibleChanged.
         If _FieldVisible <> Value Then
            ValueChanged("FieldVisible", _FieldVisible, Value)
            _FieldVisible = Value
            If Not _bSuppressDirty Then
               RaiseEvent FieldVisibleChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default value to pre-populate text boxes with.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultValue"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Default value to pre-populate text boxes with.")> _
   Public Overridable Property DefaultValue() As String
      Get
         ' Returns the trimmed default text.
         Return _DefaultValue
      End Get
      Set(ByVal Value As String)
         If _DefaultValue <> Value Then
            ' Limited to 50 characters before trimming. A default of 50 visible characters plus a
            ' trailing space is rejected.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("DefaultValue", _DefaultValue, Value)
            ' Stored trimmed, so a default made only of spaces becomes "".
            _DefaultValue = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DefaultValueChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Data Format, for numerics and dates, such as 0.00 for money and ie M/d/yyyy HH:mm:ss for date and time", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DataFormat"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Data Format, for numerics and dates, such as 0.00 for money and ie M/d/yyyy HH:mm:ss for date and time")> _
   Public Overridable Property DataFormat() As String
      Get
         ' Returns the trimmed format string.
         Return _DataFormat
      End Get
      Set(ByVal Value As String)
         If _DataFormat <> Value Then
            ' The format is not validated as a number or date pattern; only its length is checked.
            If Value.Length > 50 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("DataFormat", _DataFormat, Value)
            ' Trimming removes spaces at the ends of the format, while spaces inside it stay.
            _DataFormat = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent DataFormatChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Combo list to drive available options for a field object.  Any template object with a combo list value will display a combo box (drop down box) instead of a standard text box.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ComboListValue"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Combo list to drive available options for a field object.  Any template object with a combo list value will display a combo box (drop down box) instead of a standard text box.")> _
   Public Overridable Property ComboListValue() As String
      Get
         ' Returns the trimmed combo list text.
         Return _ComboListValue
      End Get
      Set(ByVal Value As String)
         If _ComboListValue <> Value Then
            ' Combo list text may be up to 500 characters; 501 characters throw with 500 as the
            ' limit.
            If Value.Length > 500 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("ComboListValue", _ComboListValue, Value)
            ' Stored trimmed. The list is kept as one string and is not split here.
            _ComboListValue = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent ComboListValueChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates that the field is in the collection of unique fields for the table.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UniqueOn"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Indicates that the field is in the collection of unique fields for the table.")> _
   Public Overridable Property UniqueOn() As Boolean
      Get
         ' Returns False until set.
         Return _UniqueOn
      End Get
      Set(ByVal Value As Boolean)
         ' Flips between True and False go through ValueChanged; reassigning the same flag does
         ' not.
         If _UniqueOn <> Value Then
            ValueChanged("UniqueOn", _UniqueOn, Value)
            _UniqueOn = Value
            If Not _bSuppressDirty Then
               RaiseEvent UniqueOnChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Tooltip text to use when hovering over field on form, or a long description of this field.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ToolTipText"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Tooltip text to use when hovering over field on form, or a long description of this field.")> _
   Public Overridable Property ToolTipText() As String
      Get
         ' Returns the trimmed tooltip text.
         Return _ToolTipText
      End Get
      Set(ByVal Value As String)
         If _ToolTipText <> Value Then
            ' Tooltip text is limited to 500 characters of raw input.
            If Value.Length > 500 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("ToolTipText", _ToolTipText, Value)
            ' Stored trimmed at both ends.
            _ToolTipText = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent ToolTipTextChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Image highlighting, Left Pixel offset", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="XLeft"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("For Image highlighting, Left Pixel offset")> _
   Public Overridable Property XLeft() As Integer
      Get
         ' Returns the left pixel offset, 0 on a fresh instance.
         Return _XLeft
      End Get
      Set(ByVal Value As Integer)
         ' Any integer passes, including negatives. No check compares XLeft against XRight.
         If _XLeft <> Value Then
            ValueChanged("XLeft", _XLeft, Value)
            _XLeft = Value
            If Not _bSuppressDirty Then
               RaiseEvent XLeftChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Image highlighting, right most pixel", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="XRight"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("For Image highlighting, right most pixel")> _
   Public Overridable Property XRight() As Integer
      Get
         ' Returns the right pixel bound, 0 on a fresh instance.
         Return _XRight
      End Get
      Set(ByVal Value As Integer)
         ' Changing XRight does not touch XLeft; each coordinate is tracked on its own.
         If _XRight <> Value Then
            ValueChanged("XRight", _XRight, Value)
            _XRight = Value
            If Not _bSuppressDirty Then
               RaiseEvent XRightChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Image Highlighting, Top most pixel", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="YTop"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("For Image Highlighting, Top most pixel")> _
   Public Overridable Property YTop() As Integer
      Get
         ' Returns the top pixel bound, 0 on a fresh instance.
         Return _YTop
      End Get
      Set(ByVal Value As Integer)
         ' No check compares YTop against YBottom.
         If _YTop <> Value Then
            ValueChanged("YTop", _YTop, Value)
            _YTop = Value
            If Not _bSuppressDirty Then
               RaiseEvent YTopChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="For Image Highlighting, Bottom most Pixel", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="YBottom"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("For Image Highlighting, Bottom most Pixel")> _
   Public Overridable Property YBottom() As Integer
      Get
         ' Returns the bottom pixel bound, 0 on a fresh instance.
         Return _YBottom
      End Get
      Set(ByVal Value As Integer)
         ' As with the other coordinates, only a different integer counts as a change.
         If _YBottom <> Value Then
            ValueChanged("YBottom", _YBottom, Value)
            _YBottom = Value
            If Not _bSuppressDirty Then
               RaiseEvent YBottomChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Font Style for Answer. Bold, Italic.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FontStyle"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Font Style for Answer. Bold, Italic.")> _
   Public Overridable Property FontStyle() As String
      Get
         ' Returns the trimmed answer font style text.
         Return _FontStyle
      End Get
      Set(ByVal Value As String)
         If _FontStyle <> Value Then
            ' Font style text may be up to 255 characters of raw input.
            If Value.Length > 255 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("FontStyle", _FontStyle, Value)
            ' The text is stored as given apart from trimming and is not parsed into a style here.
            _FontStyle = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent FontStyleChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Font Name for Answer", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FontName"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Font Name for Answer")> _
   Public Overridable Property FontName() As String
      Get
         ' Returns the trimmed answer font name.
         Return _FontName
      End Get
      Set(ByVal Value As String)
         If _FontName <> Value Then
            ' Font names share the 255-character limit with the other font text columns.
            If Value.Length > 255 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("FontName", _FontName, Value)
            _FontName = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent FontNameChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Font Size for Answer", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FontSize"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Font Size for Answer")> _
   Public Overridable Property FontSize() As Integer
      Get
         ' Returns 0 until a size is assigned.
         Return _FontSize
      End Get
      Set(ByVal Value As Integer)
         ' Any integer is accepted, including 0 and negative sizes.
         If _FontSize <> Value Then
            ValueChanged("FontSize", _FontSize, Value)
            _FontSize = Value
            If Not _bSuppressDirty Then
               RaiseEvent FontSizeChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Font Style for Question. Bold, Italic.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FontStyleQuestion"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Font Style for Question. Bold, Italic.")> _
   Public Overridable Property FontStyleQuestion() As String
      Get
         ' Returns the trimmed question font style.
         Return _FontStyleQuestion
      End Get
      Set(ByVal Value As String)
         If _FontStyleQuestion <> Value Then
            ' Checked against 255 characters before trimming.
            If Value.Length > 255 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("FontStyleQuestion", _FontStyleQuestion, Value)
            _FontStyleQuestion = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent FontStyleQuestionChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Font Name for Question", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FontNameQuestion"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Font Name for Question")> _
   Public Overridable Property FontNameQuestion() As String
      Get
         ' Returns the trimmed question font name.
         Return _FontNameQuestion
      End Get
      Set(ByVal Value As String)
         If _FontNameQuestion <> Value Then
            ' Names over 255 characters of raw input throw before any state changes.
            If Value.Length > 255 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("FontNameQuestion", _FontNameQuestion, Value)
            _FontNameQuestion = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent FontNameQuestionChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Font Size for Question", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FontSizeQuestion"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Font Size for Question")> _
   Public Overridable Property FontSizeQuestion() As Integer
      Get
         ' Returns 0 until a question font size is assigned.
         Return _FontSizeQuestion
      End Get
      Set(ByVal Value As Integer)
         ' Separate from FontSize: changing one never changes or reports the other.
         If _FontSizeQuestion <> Value Then
            ValueChanged("FontSizeQuestion", _FontSizeQuestion, Value)
            _FontSizeQuestion = Value
            If Not _bSuppressDirty Then
               RaiseEvent FontSizeQuestionChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Integer
      Get
         ' Returns 0 on a fresh instance, matching the ((0)) attribute default.
         Return _CreateByUserID
      End Get
      Set(ByVal Value As Integer)
         ' The value is stored as given; nothing here checks that it names an existing party.
         If _CreateByUserID <> Value Then
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
               RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As Date
      Get
         ' Returns Date.MinValue until a date is assigned.
         Return _CreateDate
      End Get
      Set(ByVal Value As Date)
         ' Dates compare by their full value, so two times on the same day still count as a
         ' change.
         If _CreateDate <> Value Then
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then
               RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Integer
      Get
         ' Returns 0 until assigned.
         Return _ModifyByUserID
      End Get
      Set(ByVal Value As Integer)
         ' This setter does not update ModifyDate; the two columns are set independently.
         If _ModifyByUserID <> Value Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
               RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As Date
      Get
         ' Returns Date.MinValue until assigned.
         Return _ModifyDate
      End Get
      Set(ByVal Value As Date)
         ' Assigning the same instant again is ignored, so no event is raised for it.
         If _ModifyDate <> Value Then
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then
               RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   ''' <summary>
   ''' Restriction is unbounded (MaxLength:=-1), so this setter has no length check.
   ''' </summary>
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Restriction to template object.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Restriction"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Restriction to template object.")> _
   Public Overridable Property Restriction() As String
      Get
         ' Returns the trimmed restriction text.
         Return _Restriction
      End Get
      Set(ByVal Value As String)
         ' With no length check, assigning Nothing over non-empty text fails at Trim below, after
         ' ValueChanged has run.
         If _Restriction <> Value Then
            ValueChanged("Restriction", _Restriction, Value)
            ' Stored trimmed; the text is not interpreted here.
            _Restriction = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent RestrictionChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right to control access for Template Object", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RightName"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Right to control access for Template Object")> _
   Public Overridable Property RightName() As String
      Get
         ' Returns the trimmed right name.
         Return _RightName
      End Get
      Set(ByVal Value As String)
         If _RightName <> Value Then
            ' Right names are limited to 255 characters of raw input.
            If Value.Length > 255 Then
               Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("RightName", _RightName, Value)
            ' Stored trimmed, so a name padded with spaces is kept without them.
            _RightName = Value.Trim
            If Not _bSuppressDirty Then
               RaiseEvent RightNameChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Show template object on web (used for applications)", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowOnWeb"), _
   System.ComponentModel.Category("Database Fields"), _
   System.ComponentModel.Description("Show template object on web (used for applications)")> _
   Public Overridable Property ShowOnWeb() As Boolean
      Get
         ' Returns False until set. The attribute's default is an empty string, so it names no
         ' other start value.
         Return _ShowOnWeb
      End Get
      Set(ByVal Value As Boolean)
         ' Only a flip of the flag is tracked and raised.
         If _ShowOnWeb <> Value Then
            ValueChanged("ShowOnWeb", _ShowOnWeb, Value)
            _ShowOnWeb = Value
            If Not _bSuppressDirty Then
               RaiseEvent ShowOnWebChanged(Me, System.EventArgs.Empty)
            End If
         End If
      End Set
   End Property
#End Region

#Region "   Support functions "

   ''' <summary>
   ''' Base disposal runs first, while _GlobalClass still holds any pinned cGlobal.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      ' Dropping the reference makes GlobalClass fall back to GlobalsShared for any later read on
      ' this instance.
      _GlobalClass = Nothing
   End Sub

#End Region

End Class
