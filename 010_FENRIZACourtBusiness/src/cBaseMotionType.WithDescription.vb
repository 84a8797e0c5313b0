Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

' ReSharper disable InconsistentNaming

''' <summary>
''' Stores info regarding what motions can be declared per courttype/casetype. - Individual Row Class for the tblMotionType Table
''' </summary>
''' <remarks>
''' <para><b>Cls ID:</b> 120</para>
''' <para><b>Tbl ID:</b> 92</para>
''' </remarks>
<FENRIZATableInfo("tblMotionType", "Stores info regarding what motions can be declared per courttype/casetype.", FENRIZATableInfo.eClassType.NotSet, FENRIZATableInfo.eCollectionOrItem.Item, IsAdminClass:=True, SingleClassName:="cMotionType", CollectionClassName:="cMotionTypes", ExcludeAudit:=False, ExcludeModify:=False, IsSettingsClass:=False, HasGlobalPointer:=True)>
<CategoryAttribute("Foreign Parents"), System.ComponentModel.Description("Stores info regarding what motions can be declared per courttype/casetype. - Individual Row Class for the tblMotionType Table")>
<Serializable()>
Public MustInherit Class cBaseMotionType
  Inherits FENRIZABaseClassItem

#Region " Fields "
  ' ReSharper disable once InconsistentNaming

  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Primary key for tblMotionType
  ''' </summary>
  ''' <remarks></remarks>
  Protected _MotionTypeID As Int32 = 0
  ''' <summary>
  ''' Code
  ''' </summary>
  ''' <remarks></remarks>
  Protected _MotionCode As String = String.Empty
  ''' <summary>
  ''' Description
  ''' </summary>
  ''' <remarks></remarks>
  Protected _Description As String = String.Empty
  ''' <summary>
  ''' ID from tblCourtType for which this record is applicable.  0 denotes all courttypes.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _CourtTypeID As Int32 = 0
  ''' <summary>
  ''' ID from tblCaseType for which this record is applicable.  0 denotes all casetypes in a particular courttype.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _CaseTypeID As Int32 = 0
  ''' <summary>
  ''' The order in which to display this record.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _DisplaySequence As Int32 = 0
  ''' <summary>
  ''' Party ID that created this record.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _CreateByUserID As Int32 = 0
  ''' <summary>
  ''' The date/time this record was created.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _CreateDate As DateTime = Date.MinValue
  ''' <summary>
  ''' Party ID that last modified this record.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _ModifyByUserID As Int32 = 0
  ''' <summary>
  ''' The last date/time this record was modified.
  ''' </summary>
  ''' <remarks></remarks>
  Protected _ModifyDate As DateTime = Date.MinValue


#End Region

#Region " Constructors "

  ''' <summary>
  ''' Used by child classes only.<br/>
  ''' SETS _DB_=pDB not from global (if not the global DB - used for offline reporting purposes).<br/>
  ''' see New(pGlobal As cGlobal) as well for normal usage.
  ''' </summary>
  ''' <param name="pDB"></param>
  ''' <param name="pGlobal"></param>
  ''' <remarks>Try not to pass in a pDB unless you absolutely have to, most of the time GlobalClass.DB by default will already be set to the proper DB connection</remarks>
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB)
    ' _GlobalClass stays Nothing when the shared globals are passed, so GlobalClass keeps
    ' reading GlobalsShared at each call rather than holding the instance passed here.
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is overridden only by a database other than the shared one. Nothing or DataBaseShared
    ' leaves whatever the base constructor set.
    If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
    ' Init runs after both fields are assigned, so anything it does already sees the chosen
    ' database and globals.
    Init()
  End Sub

  ''' <summary>
  ''' This is used for the class factory method only, DO NOT USE DIRECTLY use the cGlobal.GetObjectByClassID(ID) instead.
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()
    ' No globals or database are given here, so GlobalClass falls back to GlobalsShared until
    ' something assigns _GlobalClass.
    Init()
  End Sub

  Public Overrides Sub Init()
    Call MyBase.Init()
    ' This assignment comes after the base Init so that this record type ends up with
    ' _HasChildTable False whatever the base assigns.
    _HasChildTable = False
  End Sub


#End Region

#Region " Public Properties "

  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.Bindable(False)>
  <System.ComponentModel.ListBindable(False)>
  <System.ComponentModel.Description("Parent Type Collection, if Available")>
  Public Overridable ReadOnly Property ParentMotionTypes As cMotionTypes
    Get
      ' DirectCast throws InvalidCastException if ParentCollection holds some other type. A
      ' Nothing parent returns Nothing.
      Return DirectCast(ParentCollection, cMotionTypes)
    End Get
  End Property
  ''' <summary>
  ''' ID and MotionTypeID share _MotionTypeID. Setting ID skips ValueChanged and
  ''' MotionTypeIDChanged, so the change is neither recorded nor announced.
  ''' </summary>
  Public Overrides Property ID As Int32
    Get
      Return _MotionTypeID
    End Get
    Set(value As Int32)
      _MotionTypeID = value
    End Set
  End Property
  Public ReadOnly Property GlobalClass As cGlobal
    Get
      ' The fallback is read on every call rather than captured once, so a replaced
      ' GlobalsShared is picked up.
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property
#Region " Db Field Updated Events "
#Region " MotionTypeID "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MotionTypeID"" property changes.")>
  Public Event MotionTypeIDChanged As EventHandler
#End Region
#Region " MotionCode "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MotionCode"" property changes.")>
  Public Event MotionCodeChanged As EventHandler
#End Region
#Region " Description "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")>
  Public Event DescriptionChanged As EventHandler
#End Region
#Region " CourtTypeID "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes.")>
  Public Event CourtTypeIDChanged As EventHandler
#End Region
#Region " CaseTypeID "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes.")>
  Public Event CaseTypeIDChanged As EventHandler
#End Region
#Region " DisplaySequence "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DisplaySequence"" property changes.")>
  Public Event DisplaySequenceChanged As EventHandler
#End Region
#Region " CreateByUserID "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
  Public Event CreateByUserIDChanged As EventHandler
#End Region
#Region " CreateDate "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")>
  Public Event CreateDateChanged As EventHandler
#End Region
#Region " ModifyByUserID "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
  Public Event ModifyByUserIDChanged As EventHandler
#End Region
#Region " ModifyDate "
  <CategoryAttribute("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")>
  Public Event ModifyDateChanged As EventHandler
#End Region
#End Region
#Region " Db Mapped Fields "

  ''' <summary>
  ''' Primary key for tblMotionType    ''' </summary>
  ''' <value>tblMotionType.MotionTypeID</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is a key field</remarks>
  <DBColumnAttribute(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblMotionType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MotionTypeID")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("Primary key for tblMotionType")>
  Public Overridable Property MotionTypeID() As Int32
    Get
      Return _MotionTypeID
    End Get
    Set(value As Int32)
      ' Assigning the current value records nothing and raises no event. Every setter below
      ' follows this pattern.
      If _MotionTypeID = value Then Exit Property
      ' ValueChanged must see the old value, so it runs before the field is overwritten.
      ValueChanged("MotionTypeID", _MotionTypeID, value)
      _MotionTypeID = value
      ' ValueChanged still runs while _bSuppressDirty is True. Only the change event is
      ' suppressed.
      If Not _bSuppressDirty Then RaiseEvent MotionTypeIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Code    ''' </summary>
  ''' <value>tblMotionType.MotionCode</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required </remarks>
  <DBColumnAttribute(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MotionCode")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("Code")>
  Public Overridable Property MotionCode() As String
    Get
      Return _MotionCode
    End Get
    Set(value As String)
      If _MotionCode = value Then Exit Property
      ' The length check runs on the untrimmed input, so a code longer than 50 characters is
      ' rejected even if trimming would bring it under 50. A Nothing value equals an empty
      ' stored code under Visual Basic string comparison and exits above; otherwise Length
      ' throws a NullReferenceException.
      If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      ValueChanged("MotionCode", _MotionCode, value)
      ' The trimmed value is what gets stored, but ValueChanged above was given the untrimmed
      ' value.
      _MotionCode = value.Trim
      If Not _bSuppressDirty Then RaiseEvent MotionCodeChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Description    ''' </summary>
  ''' <value>tblMotionType.Description</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required </remarks>
  <DBColumnAttribute(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("Description")>
  Public Overridable Property Description() As String
    Get
      Return _Description
    End Get
    Set(value As String)
      If _Description = value Then Exit Property
      ' The same rule as MotionCode applies, with a 500-character limit that matches MaxLength
      ' in the column attribute. Input is measured before trimming.
      If value.Length > 500 Then Throw New MaxLengthExceededException(value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
      ValueChanged("Description", _Description, value)
      ' The trimmed value is stored; ValueChanged received the value as passed in.
      _Description = value.Trim
      If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' ID from tblCourtType for which this record is applicable.  0 denotes all courttypes.    ''' </summary>
  ''' <value>tblMotionType.CourtTypeID</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required </remarks>
  <DBColumnAttribute(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourtType for which this record is applicable.  0 denotes all courttypes.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("ID from tblCourtType for which this record is applicable.  0 denotes all courttypes.")>
  Public Overridable Property CourtTypeID() As Int32
    Get
      Return _CourtTypeID
    End Get
    Set(value As Int32)
      ' 0 is both the field default and the "all court types" value, so a new record applies to
      ' every court type until this is set.
      If _CourtTypeID = value Then Exit Property
      ValueChanged("CourtTypeID", _CourtTypeID, value)
      _CourtTypeID = value
      If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' ID from tblCaseType for which this record is applicable.  0 denotes all casetypes in a particular courttype.    ''' </summary>
  ''' <value>tblMotionType.CaseTypeID</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required </remarks>
  <DBColumnAttribute(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseType for which this record is applicable.  0 denotes all casetypes in a particular courttype.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("ID from tblCaseType for which this record is applicable.  0 denotes all casetypes in a particular courttype.")>
  Public Overridable Property CaseTypeID() As Int32
    Get
      Return _CaseTypeID
    End Get
    Set(value As Int32)
      ' 0 is the default and means every case type in the court type. A new record therefore
      ' applies to all case types until this is set.
      If _CaseTypeID = value Then Exit Property
      ValueChanged("CaseTypeID", _CaseTypeID, value)
      _CaseTypeID = value
      If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' The order in which to display this record.    ''' </summary>
  ''' <value>tblMotionType.DisplaySequence</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required </remarks>
  <DBColumnAttribute(True, DbType.Int32, PrimaryKey:=False, Description:="The order in which to display this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplaySequence")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("The order in which to display this record.")>
  Public Overridable Property DisplaySequence() As Int32
    Get
      Return _DisplaySequence
    End Get
    Set(value As Int32)
      If _DisplaySequence = value Then Exit Property
      ValueChanged("DisplaySequence", _DisplaySequence, value)
      _DisplaySequence = value
      If Not _bSuppressDirty Then RaiseEvent DisplaySequenceChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Party ID that created this record.    ''' </summary>
  ''' <value>tblMotionType.CreateByUserID</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required, and DEFAULTS to (0)</remarks>
  <DBColumnAttribute(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")>
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(value As Int32)
      If _CreateByUserID = value Then Exit Property
      ValueChanged("CreateByUserID", _CreateByUserID, value)
      _CreateByUserID = value
      If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' The date/time this record was created.    ''' </summary>
  ''' <value>tblMotionType.CreateDate</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required, and DEFAULTS to (getdate())</remarks>
  <DBColumnAttribute(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")>
  Public Overridable Property CreateDate() As DateTime
    Get
      ' Date.MinValue is the in-memory default and is returned until a value is assigned.
      Return _CreateDate
    End Get
    Set(value As DateTime)
      ' DateTime equality compares ticks only, so the same moment with a different Kind is not
      ' treated as a change.
      If _CreateDate = value Then Exit Property
      ValueChanged("CreateDate", _CreateDate, value)
      _CreateDate = value
      If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' Party ID that last modified this record.    ''' </summary>
  ''' <value>tblMotionType.ModifyByUserID</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required, and DEFAULTS to (0)</remarks>
  <DBColumnAttribute(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")>
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(value As Int32)
      If _ModifyByUserID = value Then Exit Property
      ValueChanged("ModifyByUserID", _ModifyByUserID, value)
      _ModifyByUserID = value
      If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  ''' <summary>
  ''' The last date/time this record was modified.    ''' </summary>
  ''' <value>tblMotionType.ModifyDate</value>
  ''' <returns></returns>
  ''' <remarks>This tblMotionType field is NOT null/required, and DEFAULTS to (getdate())</remarks>
  <DBColumnAttribute(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
  <CategoryAttribute("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")>
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(value As DateTime)
      ' As with CreateDate, only ticks are compared and Kind is ignored.
      If _ModifyDate = value Then Exit Property
      ValueChanged("ModifyDate", _ModifyDate, value)
      _ModifyDate = value
      If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
    End Set
  End Property

#End Region
#Region " Related Objects "

#End Region

#End Region

#Region " Public Methods "


#End Region

#Region " IDisposable Support "
  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)
    ' _GlobalClass is cleared after the base dispose, so any later GlobalClass read falls back
    ' to GlobalsShared.
    _GlobalClass = Nothing
  End Sub
#End Region

End Class
