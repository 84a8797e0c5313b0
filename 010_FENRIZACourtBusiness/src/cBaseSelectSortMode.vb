Imports System.ComponentModel 'for descriptions.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business.cGlobal.ShareFunctions
Imports ElvaRo

' PLEASE DO NOT EDIT THIS CODE.
' If you need to add data items or procedures to this class please
'      create a derived class 

'**********************************************************************
'****************** cBaseSelectSortMode *******************************
' common routines for the TABLE tblSelectSortMode
' that holds the "master list" of all Select and Sort
' Combinations that every In-Court Processing 
' Table Uses - for Search and/or selection.
'***********************************************************************
<Serializable, Category("Foreign Parents"), _
 Description("Holds the select and sort modes for In Court Processing - " & _
 "Individual Row Class for the tblSelectSortMode Table"), _
FENRIZATableInfo("tblSelectSortMode", _
              "Holds the select and sort modes for In Court Processing", _
                 FENRIZATableInfo.eClassType.Normal, _
                 FENRIZATableInfo.eCollectionOrItem.Item, _
                 ExcludeAudit:=False, ExcludeModify:=False, _
                  SingleClassName:="cSelectSortMode", CollectionClassName:="cSelectSortModes", _
                  IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseSelectSortMode
  Inherits FENRIZABaseClassItem

#Region "Class Level Data Members"

  '**********************************************************
  'used to reference Global shared routines.
  '**********************************************************
  Protected _GlobalClass As cGlobal = Nothing
  Protected _SelectSortModeID As Integer = 0
  Protected _SelectModeControl As String = String.Empty
  Protected _SelectModeKey As String = String.Empty
  Protected _Description As String = String.Empty
  Protected _DisplayOrder As Integer = 0
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue
  'Child Table Collections (1:M)
  Protected _FKT_SelectSortModeFields As cSelectSortModeFields = Nothing

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

#End Region

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If Not (pGlobal Is Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
      _GlobalClass = pGlobal
    Else
      _GlobalClass = Nothing
    End If

    If Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
      _DB_ = pDB
    End If

    Init()
  End Sub

  Public Sub New()
    MyBase.New()
    _GlobalClass = Nothing
    Init()
  End Sub

#End Region

#Region "Reader Initialization"

  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = True
  End Sub

#End Region

#Region "Class Property Declarations"

#Region "Parent Methods"

  <Browsable(False), Bindable(False), ListBindable(False), _
    Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentSelectSortModes() As cSelectSortModes
    Get
      Return DirectCast(ParentCollection, cSelectSortModes)
    End Get
  End Property

#End Region

#Region "ID Property - Implemented"

  Public Overrides Property ID() As Integer
    Get
      Return _SelectSortModeID
    End Get
    Set(ByVal Value As Integer)
      _SelectSortModeID = Value
    End Set
  End Property

#End Region

#Region "Events"

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""SelectSortModeID"" property changes.")> _
  Public Event SelectSortModeIDChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""SelectModeControl"" property changes.")> _
  Public Event SelectModeControlChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""SelectModeKey"" property changes.")> _
  Public Event SelectModeKeyChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""Description"" property changes.")> _
  Public Event DescriptionChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""DisplayOrder"" property changes.")> _
  Public Event DisplayOrderChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler

  <Category("Field Change Events"), _
  Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Public Properties"

  'simple type back column [SelectSortModeID] int
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for tblSelectSortMode", _
      MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SelectSortModeID"), Category("Database Fields"), _
      Description("Primary Key for tblSelectSortMode")> _
  Public Overridable Property SelectSortModeID() As Integer
    Get
      Return _SelectSortModeID
    End Get
    Set(ByVal Value As Integer)

      If _SelectSortModeID <> Value Then

        _FKT_SelectSortModeFields = Nothing

        'mark object as isDirty and Modified.
        Me.ValueChanged("SelectSortModeID", _SelectSortModeID, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _SelectSortModeID = Value

        If Not _bSuppressDirty Then
          RaiseEvent SelectSortModeIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [SelectModeControl] varchar
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Control name that uses this record.", _
      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SelectModeControl"), Category("Database Fields"), _
      Description("Control name that uses this record.")> _
  Public Overridable Property SelectModeControl() As String
    Get
      Return _SelectModeControl
    End Get
    Set(ByVal Value As String)
      If _SelectModeControl <> Value Then

        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
        End If

        'mark object as isDirty and Modified.
        Me.ValueChanged("SelectModeControl", _SelectModeControl, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _SelectModeControl = Value.Trim

        If Not _bSuppressDirty Then
          RaiseEvent SelectModeControlChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [SelectModeKey] varchar
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Application key for the record. " & _
        "(primarily used for NONE and SELECT ALL selections)", _
      MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SelectModeKey"), Category("Database Fields"), _
      Description("Application key for the record. (primarily used for NONE " & _
        "and SELECT ALL selections)")> _
  Public Overridable Property SelectModeKey() As String
    Get
      Return _SelectModeKey
    End Get
    Set(ByVal Value As String)
      If _SelectModeKey <> Value Then

        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
        End If

        'mark object as isDirty and Modified.
        Me.ValueChanged("SelectModeKey", _SelectModeKey, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _SelectModeKey = Value.Trim

        If Not _bSuppressDirty Then
          RaiseEvent SelectModeKeyChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [Description] varchar
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The text that will be displayed " & _
        "to the user.", _
      MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), Category("Database Fields"), _
      Description("The text that will be displayed to the user.")> _
  Public Overridable Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal Value As String)
      If _Description <> Value Then

        If Value.Length > 100 Then
          Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
        End If

        'mark object as isDirty and Modified.
        Me.ValueChanged("Description", _Description, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _Description = Value.Trim

        If Not _bSuppressDirty Then
          RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [DisplayOrder] int
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The order in which to display to " & _
        "the user.", _
      MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder"), Category("Database Fields"), _
      Description("The order in which to display to the user.")> _
  Public Overridable Property DisplayOrder() As Integer
    Get
      Return _DisplayOrder
    End Get
    Set(ByVal Value As Integer)

      If _DisplayOrder <> Value Then

        'mark object as isDirty and Modified.
        Me.ValueChanged("DisplayOrder", _DisplayOrder, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _DisplayOrder = Value

        If Not _bSuppressDirty Then
          RaiseEvent DisplayOrderChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [CreateByUserID] int
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", _
      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), _
      Description("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)

      If _CreateByUserID <> Value Then

        'mark object as isDirty and Modified.
        Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _CreateByUserID = Value

        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [CreateDate] datetime
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", _
      MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), _
      Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)

      If _CreateDate <> Value Then

        'mark object as isDirty and Modified.
        Me.ValueChanged("CreateDate", _CreateDate, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _CreateDate = Value

        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [ModifyByUserID] int
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
      MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), _
      Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)

      If _ModifyByUserID <> Value Then

        'mark object as isDirty and Modified.
        Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _ModifyByUserID = Value

        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

  'simple type back column [ModifyDate] datetime
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record " & _
        "was modified.", _
      MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), _
      Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)

      If _ModifyDate <> Value Then

        'mark object as isDirty and Modified.
        Me.ValueChanged("ModifyDate", _ModifyDate, Value)

        'assignment block - may be overloaded to validate min/max or valid date
        _ModifyDate = Value

        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If

      End If
    End Set
  End Property

#End Region

#Region "Children Public 1:M Properties"

  <ForeignKeyTable("tblSelectSortModeField", "SelectSortModeID", "tblSelectSortMode", "SelectSortModeID", CascadeSave:=True), _
   Category("ForeignKeyChildProperty"), _
   Description("Returns a Collection of rows from dbo.tblSelectSortMode (Holds " & _
       "the select and sort modes for In Court Processing) based on " & _
       "values of SelectSortModeID ")> _
  Public Overridable ReadOnly Property SelectSortModeFields() As cSelectSortModeFields
    Get
      If _FKT_SelectSortModeFields Is Nothing Then
        _FKT_SelectSortModeFields = New cSelectSortModeFields(Me._DB_, _GlobalClass)

        If Not (Me.ID <= 0) Then
          Dim mSelect As String = "SELECT " & _FKT_SelectSortModeFields.GetCSVListofDBFields() & _
                   " FROM " & _FKT_SelectSortModeFields.GetTableName & _
                   " WITH (NOLOCK) WHERE SelectSortModeID = @SelectSortModeID"
          Dim mCmd As Common.DbCommand = _DB.GetCommand(mSelect)
          mCmd.Parameters.Add(_DB.Param("@SelectSortModeID", Me.SelectSortModeID))
          Try
            _FKT_SelectSortModeFields.Load(mCmd)
          Catch
            _FKT_SelectSortModeFields = Nothing
            Throw
          Finally
            mCmd.Dispose()
          End Try
        End If

        _FKT_SelectSortModeFields.ParentItem = Me
        _FKT_SelectSortModeFields.ParentSelectSortMode = Me
        Me.InitChildClass(_FKT_SelectSortModeFields)
      End If

      Return _FKT_SelectSortModeFields
    End Get
  End Property

#End Region

#End Region

#Region "Clean Up Code"

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    '* null only member variables of this class 
    _FKT_SelectSortModeFields = Nothing
    _GlobalClass = Nothing

  End Sub

#End Region

End Class
