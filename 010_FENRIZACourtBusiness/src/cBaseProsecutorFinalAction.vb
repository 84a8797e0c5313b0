' Holds one row of the tblProsecutorFinalAction table in an abstract item class that concrete
' prosecutor final action classes inherit. Each column has its own backing field and property.
' Each setter compares the old and new values and rejects strings over the length limit. It then
' passes the change to the inherited ValueChanged method before storing it, and raises a matching
' changed event unless _bSuppressDirty is set. Construction keeps an optional per-instance global
' context and database and then runs Init. Dispose clears the per-instance context after the base
' class disposes.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data
Imports ElvaRo
''' <summary>
''' The MaxLength values in the column attributes below match the limits hard-coded in the string
''' setters, so changing a column length means editing both the attribute and the setter.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblProsecutorFinalAction", "Describes the final action of the prosecutor for Charges.  Which phase, dispositions, etc.", FENRIZATableInfo.eClassType.NORMAL, FENRIZATableInfo.eCollectionOrItem.ITEM, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cProsecutorFinalAction", CollectionClassName:="cProsecutorFinalActions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("Describes the final action of the prosecutor for Charges.  Which phase, dispositions, etc. - Individual Row Class for the tblProsecutorFinalAction Table")> _
Public MustInherit Class cBaseProsecutorFinalAction
    Inherits FENRIZABaseClassItem

#Region "Declarations"
	''' <summary>
	''' Stays Nothing unless the constructor was given a context other than the shared one, and
	''' GlobalClass reads this field before falling back.
	''' </summary>
	protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing field for both ID and ProsecutorFinalActionID, so the two properties always read the
	''' same value, which is zero until a key is assigned.
	''' </summary>
	Protected _ProsecutorFinalActionID As Integer = 0
	''' <summary>
	''' String fields start as empty strings rather than Nothing, and every string setter stores its
	''' text trimmed.
	''' </summary>
	Protected _ProsecutorCode As String = String.Empty
	Protected _Description As String = String.Empty
	Protected _DisposeCharge As Boolean = False
	Protected _AllowCourtPhase As Boolean = False
	Protected _Active As Boolean = False
	Protected _OBTSCode As String = String.Empty
	Protected _TCATSCode As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Date fields start at DateTime.MinValue, so a MinValue date means no setter has assigned one
	''' yet.
	''' </summary>
	Protected _CreateDate As Date = DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = DateTime.MinValue
    Protected _DefaultProsecutorCode As Boolean = False

#End Region

    ''' <summary>
    ''' Returns the per-instance context when one was kept, and otherwise the shared GlobalsShared
    ''' object. Callers should read this property rather than _GlobalClass, which is Nothing in the
    ''' shared case.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region "Constructors"
    ''' <summary>
    ''' Builds an item tied to a given database and global context. Either argument may be Nothing
    ''' or the shared instance, and in that case nothing is stored per instance for it.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' The database goes to the base constructor first, before any field of this class is set.
        MyBase.New(pDB)

		' The shared context is not stored, so _GlobalClass stays Nothing and GlobalClass reaches
		' GlobalsShared through its fallback, which makes passing GlobalsShared and passing
		' Nothing equivalent.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			Me._GlobalClass = pGlobal
		End If
		' Only a non-null database that differs from DataBaseShared is written to _DB_ here, after
		' the base constructor has already received it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			Me._DB_ = pDB
		End If

        ' Init runs after the context and database are set. Because it can be overridden, a
        ' subclass Init also runs here, before that subclass's own field initializers, which VB
        ' runs only after this constructor returns.
        Init()

    End Sub

    ''' <summary>
    ''' Stores no per-instance context or database, so GlobalClass returns the shared context for
    ''' items built this way.
    ''' </summary>
    Public Sub New()

      ' The base parameterless constructor has already run implicitly before this call.
      Call Init()

    End Sub

    ''' <summary>
    ''' Sets up base state and then marks this table as having no child table.
    ''' </summary>
    Public Overrides Sub Init()

      ' Base initialization runs first, so the flag assigned below keeps its value after Init
      ' returns.
      MyBase.Init()

      Me._HasChildTable = False

    End Sub

#End Region   'Constructors and Initialization

#Region " Properties "

#Region " Parent Objects"
    ''' <summary>
    ''' Hidden from designers and data binding, this returns the inherited ParentCollection typed as
    ''' cProsecutorFinalActions.
    ''' </summary>
    <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentProsecutorFinalActions() As cProsecutorFinalActions
        Get
            Return Me.ParentCollection
        End Get
    End Property
#End Region  ' Parent Objects

#Region " Fields "

    ''' <summary>
    ''' Generic key used through the base class. Unlike ProsecutorFinalActionID, its setter writes
    ''' the field directly, so it calls no ValueChanged and raises no ProsecutorFinalActionIDChanged
    ''' event, even when the value differs.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._ProsecutorFinalActionID
        End Get
        Set(ByVal Value As Integer)
            Me._ProsecutorFinalActionID = Value
        End Set
    End Property

    ''' <summary>
    ''' Each changed event is raised by its property setter only after the new value is stored, and
    ''' only while _bSuppressDirty is False.
    ''' </summary>
    <Description("Event fired when the value in the ""ProsecutorFinalActionID"" property changes."), Category("Field Change Events")> _
     Public Event ProsecutorFinalActionIDChanged As System.EventHandler
    <Description("Event fired when the value in the ""ProsecutorCode"" property changes."), Category("Field Change Events")> _
     Public Event ProsecutorCodeChanged As System.EventHandler
    <Description("Event fired when the value in the ""Description"" property changes."), Category("Field Change Events")> _
     Public Event DescriptionChanged As System.EventHandler
    <Description("Event fired when the value in the ""DisposeCharge"" property changes."), Category("Field Change Events")> _
     Public Event DisposeChargeChanged As System.EventHandler
    <Description("Event fired when the value in the ""AllowCourtPhase"" property changes."), Category("Field Change Events")> _
     Public Event AllowCourtPhaseChanged As System.EventHandler
    <Description("Event fired when the value in the ""Active"" property changes."), Category("Field Change Events")> _
     Public Event ActiveChanged As System.EventHandler
    <Description("Event fired when the value in the ""OBTSCode"" property changes."), Category("Field Change Events")> _
      Public Event OBTSCodeChanged As System.EventHandler
    <Description("Event fired when the value in the ""TCATSCode"" property changes."), Category("Field Change Events")> _
      Public Event TCATSCodeChanged As System.EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
      Public Event CreateByUserIDChanged As System.EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
      Public Event CreateDateChanged As System.EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
      Public Event ModifyByUserIDChanged As System.EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
      Public Event ModifyDateChanged As System.EventHandler
    <Description("Event fired when the value in the ""DefaultProsecutorCode"" property changes."), Category("Field Change Events")> _
Public Event DefaultProsecutorCodeChanged As System.EventHandler

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblProsecutorFinalAction", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ProsecutorFinalActionID")> _
     <Category("Database Fields"), Description("Primary key/identity field for tblProsecutorFinalAction")> _
    Public Overridable Property ProsecutorFinalActionID() As Integer
        Get
            Return Me._ProsecutorFinalActionID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value leaves the object untouched, with no ValueChanged call and no event.
            If Me._ProsecutorFinalActionID <> Value Then
                ' ValueChanged receives the column name with the old and new values before the
                ' field changes, so the property still returns the old value during that call.
                Me.ValueChanged("ProsecutorFinalActionID", Me._ProsecutorFinalActionID, Value)
                Me._ProsecutorFinalActionID = Value
                ' _bSuppressDirty only holds back the event; ValueChanged above has already been
                ' called either way.
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorFinalActionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code used locally by County", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorCode")> _
     <Category("Database Fields"), Description("Code used locally by County")> _
    Public Overridable Property ProsecutorCode() As String
        Get
            Return Me._ProsecutorCode
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as empty. Assigning Nothing while the field is
            ' empty therefore does nothing, but assigning Nothing over a non-empty code fails on
            ' Value.Length with a NullReferenceException.
            If Me._ProsecutorCode <> Value Then
                ' The limit counts the untrimmed value, so a 52-character entry ending in two
                ' spaces throws even though the stored text would be 50 characters.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("ProsecutorCode", Me._ProsecutorCode, Value)
                ' Stored trimmed, so reading back can give a shorter string than was set; for
                ' example, " A1 " reads back as "A1".
                Me._ProsecutorCode = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same compare, length check and trim steps as ProsecutorCode, with a 255-character
    ''' limit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of action", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
     <Category("Database Fields"), Description("Description of action")> _
    Public Overridable Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            If Me._Description <> Value Then
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("Description", Me._Description, Value)
                Me._Description = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Boolean setters have no length or null check; they only compare, notify, store and raise
    ''' their event.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Dispose of charge boolean, indicates that this disposes the charge", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DisposeCharge")> _
       <Category("Database Fields"), Description("Dispose of charge boolean, indicates that this disposes the charge")> _
    Public Overridable Property DisposeCharge() As Boolean
        Get
            Return Me._DisposeCharge
        End Get
        Set(ByVal Value As Boolean)
            If Me._DisposeCharge <> Value Then
                Me.ValueChanged("DisposeCharge", Me._DisposeCharge, Value)
                Me._DisposeCharge = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DisposeChargeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allow court phase changes boolean, indicates that a Court Phase should proceed if true", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowCourtPhase")> _
       <Category("Database Fields"), Description("Allow court phase changes boolean, indicates that a Court Phase should proceed if true")> _
    Public Overridable Property AllowCourtPhase() As Boolean
        Get
            Return Me._AllowCourtPhase
        End Get
        Set(ByVal Value As Boolean)
            If Me._AllowCourtPhase <> Value Then
                Me.ValueChanged("AllowCourtPhase", Me._AllowCourtPhase, Value)
                Me._AllowCourtPhase = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AllowCourtPhaseChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this record is active.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
     <Category("Database Fields"), Description("Flag to indicate whether or not this record is active.")> _
    Public Overridable Property Active() As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal Value As Boolean)
            If Me._Active <> Value Then
                Me.ValueChanged("Active", Me._Active, Value)
                Me._Active = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' This setter and TCATSCode below follow the same 50-character, trim-on-store handling as
    ''' ProsecutorCode, including the untrimmed length count.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code to use for OBTS exports.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OBTSCode")> _
     <Category("Database Fields"), Description("Code to use for OBTS exports.")> _
    Public Overridable Property OBTSCode() As String
        Get
            Return Me._OBTSCode
        End Get
        Set(ByVal Value As String)
            If Me._OBTSCode <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("OBTSCode", Me._OBTSCode, Value)
                Me._OBTSCode = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code to use for TCATS exports.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TCATSCode")> _
         <Category("Database Fields"), Description("Code to use for TCATS exports.")> _
    Public Overridable Property TCATSCode() As String
        Get
            Return Me._TCATSCode
        End Get
        Set(ByVal Value As String)
            If Me._TCATSCode <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("TCATSCode", Me._TCATSCode, Value)
                Me._TCATSCode = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent TCATSCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The audit columns are ordinary settable properties, and nothing in this class fills them, so
    ''' creator and modifier values come only from code that assigns them.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Me._CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
                Me._CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date setters compare with &lt;&gt;, which for Date compares ticks, so a difference of a
    ''' single tick counts as a change and raises the event.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
       <Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As Date)
            If Me._CreateDate <> Value Then
                Me.ValueChanged("CreateDate", Me._CreateDate, Value)
                Me._CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Me._ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
                Me._ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
       <Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As Date)
            If Me._ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
                Me._ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the other flags, this setter touches only this row, so setting it True here does not
    ''' clear it on any other row.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Set to true for the prosecutor code that is to be used as the default prosecutor code for a new charge added in the prosecutor phase or for an existing charge whose status has been selected to 'Same'", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DefaultProsecutorCode")> _
             <Category("Database Fields"), Description("Set to true for the prosecutor code that is to be used as the default prosecutor code for a new charge added in the prosecutor phase or for an existing charge whose status has been selected to 'Same'")> _
    Public Overridable Property DefaultProsecutorCode() As Boolean
        Get
            Return Me._DefaultProsecutorCode
        End Get
        Set(ByVal Value As Boolean)
            If Me._DefaultProsecutorCode <> Value Then
                Me.ValueChanged("DefaultProsecutorCode", Me._DefaultProsecutorCode, Value)
                Me._DefaultProsecutorCode = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DefaultProsecutorCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region  ' Fields

#End Region  ' Properties

#Region " Methods "

#Region " Private "

#End Region  ' Private

#Region " Protected "

#End Region  ' Protected

#Region " Public "

#End Region  ' Public

#End Region  ' Methods

#Region " Destructor "
	''' <summary>
	''' Disposes the base first, then drops the per-instance context reference.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' After this, GlobalClass falls back to GlobalsShared for this item.
		Me._GlobalClass = Nothing
	End Sub
#End Region  ' Destructor

End Class
