#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports System.Data.SqlClient
Imports ElvaRo.Interfaces
Imports FENRIZA.SharedRemoting.Attributes

#End Region

#Region " cBaseAutoAssignJudgeGroup Base Class "

''' <summary>
''' Base Class for tblAutoAssignJudgeGroup table
''' </summary>
''' <remarks></remarks>
<Serializable()> _
<FENRIZATableInfo( _
   "tblAutoAssignJudgeGroup", _
   "(tblAutoAssignJudgeGroup table has no MS_Description Extended Property)", _
   FENRIZATableInfo.eClassType.Normal, _
   FENRIZATableInfo.eCollectionOrItem.Item, _
   ExcludeAudit:=False, _
   ExcludeModify:=False, _
   SingleClassName:="cAutoAssignJudgeGroup", _
   CollectionClassName:="cAutoAssignJudgeGroups", _
   IsAdminClass:=False, _
   HasGlobalPointer:=True, _
   IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblAutoAssignJudgeGroup table has no MS_Description Extended Property) - Individual Row Class for the tblAutoAssignJudgeGroup Table")> _
Public MustInherit Class cBaseAutoAssignJudgeGroup _
   : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Private variables and classes "

   ''' <summary>
   ''' Stays Nothing unless the constructor receives a global object other than the shared one.
   ''' The GlobalClass property falls back to CourtDataLayer.GlobalsShared while this field is
   ''' Nothing.
   ''' </summary>
   Protected _GlobalClass As cGlobal
   ''' <summary>
   ''' The ID property reads and writes this same field, so both names always hold the same
   ''' value.
   ''' </summary>
   Protected _AutoAssignJudgeGroupID As Integer = 0
   Protected _JudgeGroupCode As String = String.Empty
   Protected _JudgeGroupDescription As String = String.Empty
   Protected _CountyBranchID As Integer = 0
   Protected _JudgeID As Integer = 0
   Protected _DivisionID As Integer = 0
   ''' <summary>
   ''' Nothing for a Decimal in Visual Basic is 0D, so a new row starts with a case-load share of
   ''' zero, the same as the column default.
   ''' </summary>
   Protected _CaseLoadPercent As Decimal = Nothing
   ''' <summary>
   ''' Zero is also the value the column description gives for Even, so a row whose EvenOdd is
   ''' never set reads as Even.
   ''' </summary>
   Protected _EvenOdd As Short = 0
   Protected _AlphaValues As String = String.Empty
   Protected _CreateByUserID As Integer = 0
   ''' <summary>
   ''' Date.MinValue marks an unset date here. It lies below the range of the SQL Server datetime
   ''' type, whose earliest year is 1753.
   ''' </summary>
   Protected _CreateDate As DateTime = Date.MinValue
   Protected _ModifyByUserID As Integer = 0
   Protected _ModifyDate As DateTime = Date.MinValue

#End Region

#Region " GlobalClass Property "

   ''' <summary>
   ''' Returns the shared global object whenever this row has none of its own, including after
   ''' Dispose has cleared the field.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If _GlobalClass Is Nothing Then
            Return CourtDataLayer.GlobalsShared
         Else
            Return _GlobalClass
         End If
      End Get
   End Property

#End Region

#Region " Constructors "

   ''' <summary>
   ''' Overridden Class Constructor
   ''' </summary>
   ''' <param name="pDB">FENRIZA.SharedRemoting.FENRIZADataBase Object</param>
   ''' <param name="pGlobal">Global Object</param>
   ''' <remarks></remarks>
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      ' The base constructor runs first with the same database object, before the checks below
      ' look at it.
      MyBase.New(pDB)
      ' Passing the shared global object, or Nothing, leaves _GlobalClass empty. The row then
      ' follows whatever CourtDataLayer.GlobalsShared returns at the time of each call.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
         _GlobalClass = pGlobal
      End If
      ' _DB_ is only overwritten when the caller supplies a database object that is neither
      ' Nothing nor the shared one.
      If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
      ' Init runs last, after the global object and database fields are set, so anything Init
      ' does can use them.
      Init()
   End Sub

   ''' <summary>
   ''' Overridden Class Constructor
   ''' </summary>
   ''' <remarks></remarks>
   Public Sub New()
      ' With no arguments, _GlobalClass stays Nothing and GlobalClass always returns the shared
      ' global object.
      MyBase.New()
      Init()
   End Sub

   ''' <summary>
   ''' Init Method called by constructors, added to one place if major change is needed
   ''' </summary>
   ''' <remarks></remarks>
   Public Overrides Sub Init()
         ' The base Init runs first. Setting _HasChildTable afterwards means this class's False
         ' wins over any value the base sets.
         MyBase.Init()
         _HasChildTable = False
   End Sub

#End Region

#Region " FenrizaBaseClassItem Overrides "

   ''' <summary>
   ''' Parent Collection if it Exists
   ''' </summary>
   ''' <value></value>
   ''' <returns></returns>
   ''' <remarks></remarks>
   <System.ComponentModel.Bindable(False)> _
   <System.ComponentModel.ListBindable(False)> _
   <System.ComponentModel.Browsable(False)> _
   <System.ComponentModel.Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentAutoAssignJudgeGroups() As cAutoAssignJudgeGroups
      Get
         ' CType returns Nothing when ParentCollection is Nothing. It throws
         ' InvalidCastException when the parent collection is of another type.
         Return CType(ParentCollection, cAutoAssignJudgeGroups)
      End Get
   End Property

   ''' <summary>
   ''' Implements ID Property for FENRIZABaseClassItem
   ''' </summary>
   ''' <remarks></remarks>
   Public Overrides Property ID() As Integer
      Get
         ' Same field as AutoAssignJudgeGroupID.
         Return _AutoAssignJudgeGroupID
      End Get
      Set(ByVal Value As Integer)
            ' Unlike the AutoAssignJudgeGroupID setter, this writes the field directly. It does
            ' not call ValueChanged and does not raise AutoAssignJudgeGroupIDChanged.
            _AutoAssignJudgeGroupID = Value
      End Set
   End Property

#End Region

#Region " Public Events "

   ''' <summary>
   ''' Public Event fired when property AutoAssignJudgeGroupID Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""AutoAssignJudgeGroupID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event AutoAssignJudgeGroupIDChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property JudgeGroupCode Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""JudgeGroupCode"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event JudgeGroupCodeChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property JudgeGroupDescription Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""JudgeGroupDescription"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event JudgeGroupDescriptionChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property CountyBranchID Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""CountyBranchID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CountyBranchIDChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property JudgeID Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event JudgeIDChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property DivisionID Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""DivisionID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event DivisionIDChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property CaseLoadPercent Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""CaseLoadPercent"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CaseLoadPercentChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property EvenOdd Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""EvenOdd"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event EvenOddChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property AlphaValues Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""AlphaValues"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event AlphaValuesChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property CreateByUserID Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property CreateDate Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property ModifyByUserID Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler
   ''' <summary>
   ''' Public Event fired when property ModifyDate Value is Changed
   ''' </summary>
   ''' <remarks>Event fired only fired if Value is not Suppressed</remarks>
   <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
   <System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Public ReadWrite Properties "

   ''' <summary>
   ''' Primary Key of tblAutoAssignJudgeID
   ''' </summary>
   ''' <value>Integer</value>
   ''' <returns>Integer</returns>
   ''' <remarks>Column Name = AutoAssignJudgeGroupID, Sql Type = int, Allows nulls= False, Default Value = </remarks>
   <DBColumn(False, DbType.Int32, _
      PrimaryKey:=False, _
      Description:="Primary Key of tblAutoAssignJudgeID", _
      MaxLength:=4, _
      DefaultValue:="", _
      NativeType:="int", _
      OBTS:=False, _
      ColumnName:="AutoAssignJudgeGroupID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Primary Key of tblAutoAssignJudgeID")> _
   Public Overridable Property AutoAssignJudgeGroupID() As Integer
      Get
            Return _AutoAssignJudgeGroupID
      End Get
      Set(ByVal Value As Integer)
            ' Assigning the value already held does nothing: there is no ValueChanged call and
            ' no event.
            If _AutoAssignJudgeGroupID <> Value Then
               ' ValueChanged is called with the old value before the field is overwritten, and
               ' it is called even when _bSuppressDirty is set. Only the public event is
               ' suppressed.
               ValueChanged("AutoAssignJudgeGroupID", _AutoAssignJudgeGroupID, Value)
               _AutoAssignJudgeGroupID = Value
               If Not _bSuppressDirty Then
                  RaiseEvent AutoAssignJudgeGroupIDChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Code used for groups of criteria used when assigning judges.
   ''' </summary>
   ''' <value>String</value>
   ''' <returns>String</returns>
   ''' <remarks>Column Name = JudgeGroupCode, Sql Type = varchar, Allows nulls= True, Default Value = </remarks>
   <DBColumn(True, DbType.AnsiString, _
      PrimaryKey:=False, _
      Description:="Code used for groups of criteria used when assigning judges.", _
      MaxLength:=50, _
      DefaultValue:="", _
      NativeType:="varchar", _
      OBTS:=False, _
      ColumnName:="JudgeGroupCode")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Code used for groups of criteria used when assigning judges.")> _
   Public Overridable Property JudgeGroupCode() As String
      Get
            Return _JudgeGroupCode
      End Get
      Set(ByVal Value As String)
            ' Visual Basic string comparison treats Nothing as an empty string. Assigning
            ' Nothing while the field is empty therefore counts as no change. Assigning Nothing
            ' while the field holds text stores an empty string.
            If Value Is Nothing Then Value = String.Empty
            If _JudgeGroupCode <> Value Then
               ' The limit is checked on the untrimmed value. Forty-eight characters plus three
               ' trailing spaces gives 51 and throws, even though the trimmed text would fit in
               ' 50.
               If Value.Length > 50 Then
                     ' Thrown before ValueChanged and before assignment, so the field and the
                     ' change record keep their old values.
                     Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
               End If
               ' ValueChanged receives the untrimmed value, while the field stores the trimmed
               ' one. Setting "ABC " when "ABC" is stored passes the comparison above, records
               ' a change and raises the event, yet the stored value stays "ABC".
               ValueChanged("JudgeGroupCode", _JudgeGroupCode, Value)
               ' Trim removes leading and trailing white space, so the stored code can be
               ' shorter than the value that was passed in.
               _JudgeGroupCode = Value.Trim
               If Not _bSuppressDirty Then
                  RaiseEvent JudgeGroupCodeChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Description of judge assignment 
   ''' </summary>
   ''' <value>String</value>
   ''' <returns>String</returns>
   ''' <remarks>Column Name = JudgeGroupDescription, Sql Type = varchar, Allows nulls= True, Default Value = </remarks>
   <DBColumn(True, DbType.AnsiString, _
      PrimaryKey:=False, _
      Description:="Description of judge assignment ", _
      MaxLength:=255, _
      DefaultValue:="", _
      NativeType:="varchar", _
      OBTS:=False, _
      ColumnName:="JudgeGroupDescription")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Description of judge assignment ")> _
   Public Overridable Property JudgeGroupDescription() As String
      Get
            Return _JudgeGroupDescription
      End Get
      Set(ByVal Value As String)
            ' Same comparison rules as JudgeGroupCode: Nothing equals an empty string, and
            ' values differing only by outer spaces still count as a change.
            If Value Is Nothing Then Value = String.Empty
            If _JudgeGroupDescription <> Value Then
               ' Checked before trimming. A 250-character description with six trailing spaces
               ' is 256 characters long and throws.
               If Value.Length > 255 Then
                     Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
               End If
               ValueChanged("JudgeGroupDescription", _JudgeGroupDescription, Value)
               ' Stored trimmed, while ValueChanged above received the untrimmed text.
               _JudgeGroupDescription = Value.Trim
               If Not _bSuppressDirty Then
                  RaiseEvent JudgeGroupDescriptionChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' CountyBranchID from tblCountyBranch
   ''' </summary>
   ''' <value>Integer</value>
   ''' <returns>Integer</returns>
   ''' <remarks>Column Name = CountyBranchID, Sql Type = int, Allows nulls= True, Default Value = </remarks>
   <DBColumn(True, DbType.Int32, _
      PrimaryKey:=False, _
      Description:="CountyBranchID from tblCountyBranch", _
      MaxLength:=4, _
      DefaultValue:="", _
      NativeType:="int", _
      OBTS:=False, _
      ColumnName:="CountyBranchID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("CountyBranchID from tblCountyBranch")> _
   Public Overridable Property CountyBranchID() As Integer
      Get
            Return _CountyBranchID
      End Get
      Set(ByVal Value As Integer)
            ' The same pattern applies to every integer column. Zero is the starting value, and
            ' assigning zero to a fresh row records no change.
            If _CountyBranchID <> Value Then
               ValueChanged("CountyBranchID", _CountyBranchID, Value)
               _CountyBranchID = Value
               If Not _bSuppressDirty Then
                  RaiseEvent CountyBranchIDChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' PartyID of the judge
   ''' </summary>
   ''' <value>Integer</value>
   ''' <returns>Integer</returns>
   ''' <remarks>Column Name = JudgeID, Sql Type = int, Allows nulls= True, Default Value = </remarks>
   <DBColumn(True, DbType.Int32, _
      PrimaryKey:=False, _
      Description:="PartyID of the judge", _
      MaxLength:=4, _
      DefaultValue:="", _
      NativeType:="int", _
      OBTS:=False, _
      ColumnName:="JudgeID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("PartyID of the judge")> _
   Public Overridable Property JudgeID() As Integer
      Get
            Return _JudgeID
      End Get
      Set(ByVal Value As Integer)
            If _JudgeID <> Value Then
               ValueChanged("JudgeID", _JudgeID, Value)
               _JudgeID = Value
               If Not _bSuppressDirty Then
                  RaiseEvent JudgeIDChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' DivisionID from tblDivision
   ''' </summary>
   ''' <value>Integer</value>
   ''' <returns>Integer</returns>
   ''' <remarks>Column Name = DivisionID, Sql Type = int, Allows nulls= True, Default Value = </remarks>
   <DBColumn(True, DbType.Int32, _
      PrimaryKey:=False, _
      Description:="DivisionID from tblDivision", _
      MaxLength:=4, _
      DefaultValue:="", _
      NativeType:="int", _
      OBTS:=False, _
      ColumnName:="DivisionID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("DivisionID from tblDivision")> _
   Public Overridable Property DivisionID() As Integer
      Get
            Return _DivisionID
      End Get
      Set(ByVal Value As Integer)
            If _DivisionID <> Value Then
               ValueChanged("DivisionID", _DivisionID, Value)
               _DivisionID = Value
               If Not _bSuppressDirty Then
                  RaiseEvent DivisionIDChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Percent of case load for the specified judge within the group
   ''' </summary>
   ''' <value>Decimal</value>
   ''' <returns>Decimal</returns>
   ''' <remarks>Column Name = CaseLoadPercent, Sql Type = decimal, Allows nulls= True, Default Value = ((0))</remarks>
   <DBColumn(True, DbType.Decimal, _
      PrimaryKey:=False, _
      Description:="Percent of case load for the specified judge within the group", _
      MaxLength:=9, _
      DefaultValue:="((0))", _
      NativeType:="decimal", _
      OBTS:=False, _
      ColumnName:="CaseLoadPercent")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Percent of case load for the specified judge within the group")> _
   Public Overridable Property CaseLoadPercent() As Decimal
      Get
            Return _CaseLoadPercent
      End Get
      Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so 1.0 and 1.00 compare equal. Changing only the
            ' number of decimal places records no change and raises no event.
            If _CaseLoadPercent <> Value Then
               ' The old value passed here is 0D for a row whose share was never set, because
               ' of the field's initial value.
               ValueChanged("CaseLoadPercent", _CaseLoadPercent, Value)
               _CaseLoadPercent = Value
               If Not _bSuppressDirty Then
                  RaiseEvent CaseLoadPercentChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Indicates if judge is assigned by even or odd case sequence number.  0 = Even, 1 = Odd
   ''' </summary>
   ''' <value>Short</value>
   ''' <returns>Short</returns>
   ''' <remarks>Column Name = EvenOdd, Sql Type = smallint, Allows nulls= True, Default Value = ((0))</remarks>
   <DBColumn(True, DbType.Int16, _
      PrimaryKey:=False, _
      Description:="Indicates if judge is assigned by even or odd case sequence number.  0 = Even, 1" & _
      " = Odd", _
      MaxLength:=2, _
      DefaultValue:="((0))", _
      NativeType:="smallint", _
      OBTS:=False, _
      ColumnName:="EvenOdd")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Indicates if judge is assigned by even or odd case sequence number.  0 = Even, 1 = " & _
      "Odd")> _
   Public Overridable Property EvenOdd() As Short
      Get
            Return _EvenOdd
      End Get
      Set(ByVal Value As Short)
            ' Any Short is accepted. The setter does not limit the value to the 0 and 1 named
            ' in the column description.
            If _EvenOdd <> Value Then
               ValueChanged("EvenOdd", _EvenOdd, Value)
               _EvenOdd = Value
               If Not _bSuppressDirty Then
                  RaiseEvent EvenOddChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Indicates if judge is assigned by alpha characters (1st character of last name)
   '''  , i.e. defendant last name A-K and L-Z.
   ''' </summary>
   ''' <value>String</value>
   ''' <returns>String</returns>
   ''' <remarks>Column Name = AlphaValues, Sql Type = varchar, Allows nulls= True, Default Value = </remarks>
   <DBColumn(True, DbType.AnsiString, _
      PrimaryKey:=False, _
      Description:="Indicates if judge is assigned by alpha characters (1st character of last name)," & _
      " i.e. defendant last name A-K and L-Z.", _
      MaxLength:=50, _
      DefaultValue:="", _
      NativeType:="varchar", _
      OBTS:=False, _
      ColumnName:="AlphaValues")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Indicates if judge is assigned by alpha characters (1st character of last name), " & _
      "i.e. defendant last name A-K and L-Z.")> _
   Public Overridable Property AlphaValues() As String
      Get
            Return _AlphaValues
      End Get
      Set(ByVal Value As String)
            ' Same comparison rules as JudgeGroupCode, with Nothing treated as an empty string.
            If Value Is Nothing Then Value = String.Empty
            If _AlphaValues <> Value Then
               ' The 50-character limit applies to the untrimmed text, before Trim.
               If Value.Length > 50 Then
                     Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
               End If
               ValueChanged("AlphaValues", _AlphaValues, Value)
               ' Stored trimmed. " A-K" is stored as "A-K", while ValueChanged above saw the
               ' version with the leading space.
               _AlphaValues = Value.Trim
               If Not _bSuppressDirty Then
                  RaiseEvent AlphaValuesChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Party ID that created this record.
   ''' </summary>
   ''' <value>Integer</value>
   ''' <returns>Integer</returns>
   ''' <remarks>Column Name = CreateByUserID, Sql Type = int, Allows nulls= True, Default Value = ((0))</remarks>
   <DBColumn(True, DbType.Int32, _
      PrimaryKey:=False, _
      Description:="Party ID that created this record.", _
      MaxLength:=4, _
      DefaultValue:="((0))", _
      NativeType:="int", _
      OBTS:=False, _
      ColumnName:="CreateByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Integer
      Get
            Return _CreateByUserID
      End Get
      Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
               ValueChanged("CreateByUserID", _CreateByUserID, Value)
               _CreateByUserID = Value
               If Not _bSuppressDirty Then
                  RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' The date/time this record was created.
   ''' </summary>
   ''' <value>DateTime</value>
   ''' <returns>DateTime</returns>
   ''' <remarks>Column Name = CreateDate, Sql Type = datetime, Allows nulls= True, Default Value = (getdate())</remarks>
   <DBColumn(True, DbType.DateTime, _
      PrimaryKey:=False, _
      Description:="The date/time this record was created.", _
      MaxLength:=8, _
      DefaultValue:="(getdate())", _
      NativeType:="datetime", _
      OBTS:=False, _
      ColumnName:="CreateDate")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As DateTime
      Get
            Return _CreateDate
      End Get
      Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only. Changing only the Kind of an otherwise
            ' equal value records no change.
            If _CreateDate <> Value Then
               ValueChanged("CreateDate", _CreateDate, Value)
               ' No trimming or rounding is applied. Sub-millisecond precision is kept in
               ' memory even though the SQL Server datetime type cannot hold it.
               _CreateDate = Value
               If Not _bSuppressDirty Then
                  RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' Party ID that last modified this record.
   ''' </summary>
   ''' <value>Integer</value>
   ''' <returns>Integer</returns>
   ''' <remarks>Column Name = ModifyByUserID, Sql Type = int, Allows nulls= True, Default Value = ((0))</remarks>
   <DBColumn(True, DbType.Int32, _
      PrimaryKey:=False, _
      Description:="Party ID that last modified this record.", _
      MaxLength:=4, _
      DefaultValue:="((0))", _
      NativeType:="int", _
      OBTS:=False, _
      ColumnName:="ModifyByUserID")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Integer
      Get
            Return _ModifyByUserID
      End Get
      Set(ByVal Value As Integer)
            ' Unlike ModifyDate, this field is not set by the shown code when another field
            ' changes. Callers assign it themselves.
            If _ModifyByUserID <> Value Then
               ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
               _ModifyByUserID = Value
               If Not _bSuppressDirty Then
                  RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property
   ''' <summary>
   ''' The last date/time this record was modified.
   ''' </summary>
   ''' <value>DateTime</value>
   ''' <returns>DateTime</returns>
   ''' <remarks>Column Name = ModifyDate, Sql Type = datetime, Allows nulls= True, Default Value = (getdate())</remarks>
   <DBColumn(True, DbType.DateTime, _
      PrimaryKey:=False, _
      Description:="The last date/time this record was modified.", _
      MaxLength:=8, _
      DefaultValue:="(getdate())", _
      NativeType:="datetime", _
      OBTS:=False, _
      ColumnName:="ModifyDate")> _
   <System.ComponentModel.Category("Database Fields")> _
   <System.ComponentModel.Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As DateTime
      Get
            Return _ModifyDate
      End Get
      Set(ByVal Value As DateTime)
            ' Same tick-only comparison as CreateDate.
            If _ModifyDate <> Value Then
               ValueChanged("ModifyDate", _ModifyDate, Value)
               _ModifyDate = Value
               If Not _bSuppressDirty Then
                  RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
               End If
            End If
      End Set
   End Property

#End Region

#Region " Dispose Override "

   ''' <summary>
   ''' The base Dispose runs first, while _GlobalClass is still set, so any of its work that
   ''' reads GlobalClass still sees this row's own global object.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      ' Clearing the field makes GlobalClass return the shared global object from this point
      ' on.
      _GlobalClass = Nothing
   End Sub

#End Region

End Class

#End Region
