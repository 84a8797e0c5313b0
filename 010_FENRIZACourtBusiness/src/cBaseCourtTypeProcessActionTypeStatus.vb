Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Base row class for tblCourtTypeProcessActionTypeStatus. Each row holds a status code for one
''' process action type, plus flags for whether closing the case, requiring an officer and adding
''' an event apply. Every field setter runs the same steps in the same order: compare, record the
''' change through ValueChanged, store the value, then raise the event.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCourtTypeProcessActionTypeStatus", _
              "(tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property)", _
              FENRIZATableInfo.eClassType.BusinessClass, _
              FENRIZATableInfo.eCollectionOrItem.ItemClass, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCourtTypeProcessActionTypeStatus", _
              CollectionClassName:="cCourtTypeProcessActionTypeStatuss", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeProcessActionTypeStatus Table")> _
Public MustInherit Class cBaseCourtTypeProcessActionTypeStatus
  Inherits FENRIZABaseClassItem


#Region " Global Object "

#Region " Class Level Variables "

  ''' <summary>
  ''' This stays Nothing unless the constructor is handed a global that is not the shared one.
  ''' While it is Nothing, GlobalClass follows GlobalsShared, including any later change to it.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing

#End Region ' Class Level Variables

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' An instance-specific global takes precedence. Otherwise the shared global is returned,
      ' so callers never receive Nothing from this property just because no global was passed
      ' in.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

#End Region ' Global Object

#Region " Class Level Variables "

  ' Table Variables
  Protected _CourtTypeProcessActionTypeStatusID As Integer = 0
  Protected _CourtTypeProcessActionTypeID As Integer = 0
  ''' <summary>
  ''' Starts as an empty string rather than Nothing, so the first StatusCode assignment compares
  ''' against "" and never against a null field.
  ''' </summary>
  Protected _StatusCode As String = String.Empty
  Protected _CloseCase As Boolean = False
  Protected _RequireOfficer As Boolean = False
  Protected _AddEvent As Boolean = False
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region ' Class Level Variables

#Region " Constructors "

  ''' <summary>
  ''' Constructor that takes a DataBase and a User Object
  ''' </summary>
  ''' <param name="pDB"></param>
  ''' <param name="pGlobal"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
                 ByVal pGlobal As cGlobal)
    ' Call Init before setting the FENRIZADataBase and User Variables
    Me.Init()

    '   need to check the parent and do not set the global
    '   if we already have the parent's global set.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal

    ' Set the FENRIZADataBase
    If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
  End Sub

  ''' <summary>
  ''' Default Constructor - Note the use of the shared GlobalsShared object and Empty database
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()
    ' Call Init before setting the FENRIZADataBase and User Variables
    Me.Init()
  End Sub

  ''' <summary>
  ''' Overrides the Base Init to allow for changes
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Sub Init()
    ' Call the Base Classes Init Method first
    MyBase.Init()

    ' Initialize Default Properties Here
    Me._HasChildTable = False
  End Sub

#End Region ' Constructors

#Region " Referential Integrity Properties "

  ''' <summary>
  ''' Returns the Parent Type Collection, if Available
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCourtTypeProcessActionTypeStatuss() As cCourtTypeProcessActionTypeStatuss
    Get
      ' DirectCast throws InvalidCastException if the parent collection is some other type. A
      ' row with no parent collection returns Nothing.
      Return DirectCast(Me.ParentCollection, cCourtTypeProcessActionTypeStatuss)
    End Get
  End Property

  ''' <summary>
  ''' Primary Key Property - maps to CourtTypeProcessActionTypeStatusID database field.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overrides Property ID() As Integer
    Get
      ' ID and CourtTypeProcessActionTypeStatusID share one backing field, so both properties
      ' always read the same value.
      Return Me._CourtTypeProcessActionTypeStatusID
    End Get
    Set(ByVal Value As Integer)
      ' Setting through ID skips ValueChanged and CourtTypeProcessActionTypeStatusIDChanged. Use
      ' CourtTypeProcessActionTypeStatusID when the change has to be recorded or announced.
      Me._CourtTypeProcessActionTypeStatusID = Value
    End Set
  End Property

#End Region ' Referential Integrity Properties

#Region " Other Class Property Changed Events "

  ''' <summary>
  ''' Event fired when the value in the "CourtTypeProcessActionTypeStatusID" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeProcessActionTypeStatusID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CourtTypeProcessActionTypeStatusIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CourtTypeProcessActionTypeID" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CourtTypeProcessActionTypeID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CourtTypeProcessActionTypeIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "StatusCode" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""StatusCode"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event StatusCodeChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CloseCase" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CloseCase"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CloseCaseChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "RequireOfficer" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""RequireOfficer"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event RequireOfficerChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "AddEvent" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""AddEvent"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event AddEventChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CreateByUserID" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "CreateDate" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ModifyByUserID" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when the value in the "ModifyDate" property changes.
  ''' </summary>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  <System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

#End Region ' Other Class Property Changed Events

#Region " Other Class Properties "

#Region " Field Name Constants "
#End Region

  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, _
                                          Description:="Primary Key.", MaxLength:=4, DefaultValue:="", _
                                          NativeType:="int", OBTS:=False, _
                                          ColumnName:="CourtTypeProcessActionTypeStatusID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Primary Key.")> _
  Public Overridable Property CourtTypeProcessActionTypeStatusID() As Integer
    Get
      Return Me._CourtTypeProcessActionTypeStatusID
    End Get
    Set(ByVal Value As Integer)
      ' Assigning the current value again is a no-op, so nothing is recorded and no event fires.
      If Me._CourtTypeProcessActionTypeStatusID <> Value Then
        ' ValueChanged is called before the field is overwritten so that it still has both the
        ' old and the new value. Moving it below the assignment would pass the new value twice.
        Me.ValueChanged("CourtTypeProcessActionTypeStatusID", _
                        Me._CourtTypeProcessActionTypeStatusID, _
                        Value)
        Me._CourtTypeProcessActionTypeStatusID = Value
        ' _bSuppressDirty only gates the event. ValueChanged has already run, so the change is
        ' still recorded while events are suppressed.
        If Not Me._bSuppressDirty Then RaiseEvent CourtTypeProcessActionTypeStatusIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=False, _
                                          Description:="Foreign key to CourtTypeProcessActionType.", MaxLength:=4, DefaultValue:="", _
                                          NativeType:="int", OBTS:=False, _
                                          ColumnName:="CourtTypeProcessActionTypeID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Foreign key to CourtTypeProcessActionType.")> _
  Public Overridable Property CourtTypeProcessActionTypeID() As Integer
    Get
      Return Me._CourtTypeProcessActionTypeID
    End Get
    Set(ByVal Value As Integer)
      If Me._CourtTypeProcessActionTypeID <> Value Then
        Me.ValueChanged("CourtTypeProcessActionTypeID", _
                        Me._CourtTypeProcessActionTypeID, _
                        Value)
        Me._CourtTypeProcessActionTypeID = Value
        If Not Me._bSuppressDirty Then RaiseEvent CourtTypeProcessActionTypeIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
                                          Description:="The status code.", MaxLength:=50, DefaultValue:="", _
                                          NativeType:="varchar", OBTS:=False, _
                                          ColumnName:="StatusCode")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("The status code.")> _
  Public Overridable Property StatusCode() As String
    Get
      Return Me._StatusCode
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing as equal to "". Setting Nothing while the field is
      ' empty therefore does nothing. When the field holds text, Nothing clears it to "", the
      ' value a NULL column loads as (an update cannot send a field holding Nothing).
      Value = If(Value, String.Empty).Trim()
      If Me._StatusCode <> Value Then
        ' The limit is checked on the trimmed value, so surrounding spaces do not count.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ' ValueChanged receives the same trimmed value that is stored on the next line.
        Me.ValueChanged("StatusCode", Me._StatusCode, Value)
        ' Only the trimmed text is stored. Setting "ABC " when "ABC" is stored fails the
        ' comparison above, so nothing is recorded and no event fires.
        Me._StatusCode = Value
        If Not Me._bSuppressDirty Then RaiseEvent StatusCodeChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                                          Description:="Wether the close case action should be taken.", MaxLength:=1, DefaultValue:="", _
                                          NativeType:="bit", OBTS:=False, _
                                          ColumnName:="CloseCase")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Wether the close case action should be taken.")> _
  Public Overridable Property CloseCase() As Boolean
    Get
      Return Me._CloseCase
    End Get
    Set(ByVal Value As Boolean)
      ' The boolean flags follow the same compare, record, store, notify order as the key
      ' fields. Their defaults are False, so a new row has no action enabled.
      If Me._CloseCase <> Value Then
        Me.ValueChanged("CloseCase", Me._CloseCase, Value)
        Me._CloseCase = Value
        If Not Me._bSuppressDirty Then RaiseEvent CloseCaseChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                                          Description:="If the officer is required.", MaxLength:=1, DefaultValue:="", _
                                          NativeType:="bit", OBTS:=False, _
                                          ColumnName:="RequireOfficer")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("If the officer is required.")> _
  Public Overridable Property RequireOfficer() As Boolean
    Get
      Return Me._RequireOfficer
    End Get
    Set(ByVal Value As Boolean)
      If Me._RequireOfficer <> Value Then
        Me.ValueChanged("RequireOfficer", Me._RequireOfficer, Value)
        Me._RequireOfficer = Value
        If Not Me._bSuppressDirty Then RaiseEvent RequireOfficerChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
                                          Description:="If the add event action should be taken.", MaxLength:=1, DefaultValue:="", _
                                          NativeType:="bit", OBTS:=False, _
                                          ColumnName:="AddEvent")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("If the add event action should be taken.")> _
  Public Overridable Property AddEvent() As Boolean
    Get
      Return Me._AddEvent
    End Get
    Set(ByVal Value As Boolean)
      If Me._AddEvent <> Value Then
        Me.ValueChanged("AddEvent", Me._AddEvent, Value)
        Me._AddEvent = Value
        If Not Me._bSuppressDirty Then RaiseEvent AddEventChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                                          Description:="Created by.", MaxLength:=4, DefaultValue:="", _
                                          NativeType:="int", OBTS:=False, _
                                          ColumnName:="CreateByUserID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Created by.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return Me._CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' The audit user fields default to 0, and both the user IDs and dates are set through the
      ' same recorded setters. Assigning them therefore counts as a change like any other field.
      If Me._CreateByUserID <> Value Then
        Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
        Me._CreateByUserID = Value
        If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                                          Description:="Created on.", MaxLength:=8, DefaultValue:="", _
                                          NativeType:="datetime", OBTS:=False, _
                                          ColumnName:="CreateDate")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Created on.")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return Me._CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime inequality compares exact ticks, so a value that differs only below a second
      ' still counts as a change. A new row starts at DateTime.MinValue.
      If Me._CreateDate <> Value Then
        Me.ValueChanged("CreateDate", Me._CreateDate, Value)
        Me._CreateDate = Value
        If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
                                          Description:="Modified by.", MaxLength:=4, DefaultValue:="", _
                                          NativeType:="int", OBTS:=False, _
                                          ColumnName:="ModifyByUserID")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Modified by.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return Me._ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If Me._ModifyByUserID <> Value Then
        Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
        Me._ModifyByUserID = Value
        If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
                                          Description:="Modified on.", MaxLength:=8, DefaultValue:="", _
                                          NativeType:="datetime", OBTS:=False, _
                                          ColumnName:="ModifyDate")> _
  <System.ComponentModel.Category("Database Fields")> _
  <System.ComponentModel.Description("Modified on.")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return Me._ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      If Me._ModifyDate <> Value Then
        Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
        Me._ModifyDate = Value
        If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

#End Region ' Other Class Properties

#Region " IDispose "

  ''' <summary>
  ''' The base class is disposed first. The instance global is then cleared, so afterwards
  ''' GlobalClass falls back to GlobalsShared instead of returning Nothing.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region ' Base IDispose


End Class
