Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports FENRIZA.DataBase.cDataBase
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable(), FENRIZATableInfo("tblCaseNote", "Stores notes (with permissions to view) per case.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.IsItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseNote", CollectionClassName:="cCaseNotes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Stores notes (with permissions to view) per case. - Individual Row Class for the tblCaseNote Table")> _
 Public MustInherit Class cBaseCaseNote
	 Inherits FENRIZABaseClassItem

	Protected _GlobalClass As cGlobal = Nothing
	
 ''' <summary>
 '''   Primary Key for the CaseNote Table
 ''' </summary>
 ''' <remarks>
 '''  Field Type int 
 '''  Default: , MaxLength: 4, NativeType: int
 '''  
 ''' </remarks>
 Protected _CaseNoteID As Integer = 0

	' CaseNoteID pointers
	' Child Objects
	Protected _FKT_CaseNoteParties As cCaseNoteParties = Nothing
	Protected _FKT_CaseNoteDocuments As cCaseNoteDocuments = Nothing

 ''' <summary>
 '''   CaseID from tblCase if the note is assocated with the case.
 ''' </summary>
 ''' <remarks>
 '''  Field Type int 
 '''  Default: ((0)), MaxLength: 4, NativeType: int
 '''  
 ''' </remarks>
 Protected _CaseID As Integer = 0

 ''' <summary>
 '''   CaseDocketID from tblCaseDocket if the note is associated with a case docket.
 ''' </summary>
 ''' <remarks>
 '''  Field Type int 
 '''  Default: ((0)), MaxLength: 4, NativeType: int
 '''  
 ''' </remarks>
 Protected _CaseDocketID As Integer = 0

 ''' <summary>
 '''   Date of the note
 ''' </summary>
 ''' <remarks>
 '''  Field Type datetime 
 '''  Default: , MaxLength: 8, NativeType: datetime
 '''  
 ''' </remarks>
 Protected _NoteDate As Date = Date.MinValue

 ''' <summary>
 '''   the text of the note
 ''' </summary>
 ''' <remarks>
 '''  Field Type varchar 
 '''  Default: , MaxLength: -1, NativeType: varchar
 '''  
 ''' </remarks>
 Protected _NoteText As String = String.Empty

 ''' <summary>
 '''   Indicates the type of note.  Enumeration 0 = Public, 1= Private, 2 = Judge, 3 = WebPersonal, 4 = Court.  Used in Conjunction with rights to view Notes. ViewEditPrivateNote gives right to view Private notes and Web Personal notes, ViewEditJudgeNote gives right to view Judge Notes, ViewEditCourtNote gives right to view Court Notes.  The user that created the note will always have the right to view any note they made.
 ''' </summary>
 ''' <remarks>
 '''  Field Type smallint 
 '''  Default: ((0)), MaxLength: 2, NativeType: smallint
 '''  
 ''' </remarks>
 Protected _PrivateNote As Short = 0

 ''' <summary>
 '''   Party ID that created this record
 ''' </summary>
 ''' <remarks>
 '''  Field Type int 
 '''  Default: ((0)), MaxLength: 4, NativeType: int
 '''  
 ''' </remarks>
 Protected _CreateByUserID As Integer = 0

 ''' <summary>
 '''   The date/time this record was created.
 ''' </summary>
 ''' <remarks>
 '''  Field Type datetime 
 '''  Default: (getdate()), MaxLength: 8, NativeType: datetime
 '''  
 ''' </remarks>
 Protected _CreateDate As Date = Date.MinValue

 ''' <summary>
 '''   Party  ID that last modified this record.
 ''' </summary>
 ''' <remarks>
 '''  Field Type int 
 '''  Default: ((0)), MaxLength: 4, NativeType: int
 '''  
 ''' </remarks>
 Protected _ModifyByUserID As Integer = 0

 ''' <summary>
 '''   The last date/time this record was modified.
 ''' </summary>
 ''' <remarks>
 '''  Field Type datetime 
 '''  Default: (getdate()), MaxLength: 8, NativeType: datetime
 '''  
 ''' </remarks>
 Protected _ModifyDate As Date = Date.MinValue

	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	 Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		 MyBase.New(pDB)
		 If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then
			 _GlobalClass = pGlobal
		 End If
		 If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
			 _DB_ = pDB
		 End If

		 Init()
	 End Sub

	' initialize all the data in the class
	Public Sub New()
		Init()
	End Sub


	' initialize all the data in the class
	Public Overrides Sub Init()
		MyBase.Init()
		' internal code generated.  Do not edit
		_HasChildTable = True

	End Sub

	<Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseNotes As cCaseNotes
		Get
			Return DirectCast(ParentCollection, cCaseNotes)
		End Get
	End Property

	Public Overrides Property ID As Integer
		Get
			Return _CaseNoteID
		End Get
		Set(value As Integer)
			_CaseNoteID = value
		End Set
	End Property

	#Region "Events"
	''' <summary>
	''' Event fired when the value in the "CaseNoteID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CaseNoteID"" property changes."), Category("Field Change Events")> _
	Public Event CaseNoteIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CaseID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> _
	Public Event CaseIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CaseDocketID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CaseDocketID"" property changes."), Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "NoteDate" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""NoteDate"" property changes."), Category("Field Change Events")> _
	Public Event NoteDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "NoteText" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""NoteText"" property changes."), Category("Field Change Events")> _
	Public Event NoteTextChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "PrivateNote" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""PrivateNote"" property changes."), Category("Field Change Events")> _
	Public Event PrivateNoteChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	#End Region

''' <summary>
'''   Primary Key for the CaseNote Table
''' </summary>
''' <remarks>
'''  Field Type int 
'''  Default: , MaxLength: 4, NativeType: int 
'''  OBTS = False
''' </remarks>
<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the CaseNote Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseNoteID"), Category("Database Fields"), Description("Primary Key for the CaseNote Table")> _
Public Overridable Property CaseNoteID As Integer
 Get
  Return _CaseNoteID
 End Get
 Set(value As Integer)
 If Not value = _CaseNoteID Then
		_FKT_CaseNoteParties = Nothing
		_FKT_CaseNoteDocuments = Nothing

  ' internal code generated.  Do not edit
  ValueChanged("CaseNoteID", _CaseNoteID, value)
  _CaseNoteID = value
  If Not _bSuppressDirty Then
   RaiseEvent CaseNoteIDChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   CaseID from tblCase if the note is assocated with the case.
''' </summary>
''' <remarks>
'''  Field Type int 
'''  Default: ((0)), MaxLength: 4, NativeType: int 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase if the note is assocated with the case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), Category("Database Fields"), Description("CaseID from tblCase if the note is assocated with the case.")> _
Public Overridable Property CaseID As Integer
 Get
  Return _CaseID
 End Get
 Set(value As Integer)
 If Not value = _CaseID Then
  ' internal code generated.  Do not edit
  ValueChanged("CaseID", _CaseID, value)
  _CaseID = value
  If Not _bSuppressDirty Then
   RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   CaseDocketID from tblCaseDocket if the note is associated with a case docket.
''' </summary>
''' <remarks>
'''  Field Type int 
'''  Default: ((0)), MaxLength: 4, NativeType: int 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseDocketID from tblCaseDocket if the note is associated with a case docket.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), Category("Database Fields"), Description("CaseDocketID from tblCaseDocket if the note is associated with a case docket.")> _
Public Overridable Property CaseDocketID As Integer
 Get
  Return _CaseDocketID
 End Get
 Set(value As Integer)
 If Not value = _CaseDocketID Then
  ' internal code generated.  Do not edit
  ValueChanged("CaseDocketID", _CaseDocketID, value)
  _CaseDocketID = value
  If Not _bSuppressDirty Then
   RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   Date of the note
''' </summary>
''' <remarks>
'''  Field Type datetime 
'''  Default: , MaxLength: 8, NativeType: datetime 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the note", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="NoteDate"), Category("Database Fields"), Description("Date of the note")> _
Public Overridable Property NoteDate As Date
 Get
  Return _NoteDate
 End Get
 Set(value As Date)
 If Not value = _NoteDate Then
  ' internal code generated.  Do not edit
  ValueChanged("NoteDate", _NoteDate, value)
  _NoteDate = value
  If Not _bSuppressDirty Then
   RaiseEvent NoteDateChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   the text of the note
''' </summary>
''' <remarks>
'''  Field Type varchar 
'''  Default: , MaxLength: -1, NativeType: varchar 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="the text of the note", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NoteText"), Category("Database Fields"), Description("the text of the note")> _
Public Overridable Property NoteText As String
 Get
  Return _NoteText
 End Get
 Set(value As String)
 If Not value = _NoteText Then
  ' internal code generated.  Do not edit
  ValueChanged("NoteText", _NoteText, value)
  _NoteText = If(value Is Nothing, String.Empty, value.Trim())
  If Not _bSuppressDirty Then
   RaiseEvent NoteTextChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   Indicates the type of note.  Enumeration 0 = Public, 1= Private, 2 = Judge, 3 = WebPersonal, 4 = Court.  Used in Conjunction with rights to view Notes. ViewEditPrivateNote gives right to view Private notes and Web Personal notes, ViewEditJudgeNote gives right to view Judge Notes, ViewEditCourtNote gives right to view Court Notes.  The user that created the note will always have the right to view any note they made.
''' </summary>
''' <remarks>
'''  Field Type smallint 
'''  Default: ((0)), MaxLength: 2, NativeType: smallint 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates the type of note.  Enumeration 0 = Public, 1= Private, 2 = Judge, 3 = WebPersonal, 4 = Court.  Used in Conjunction with rights to view Notes. ViewEditPrivateNote gives right to view Private notes and Web Personal notes, ViewEditJudgeNote gives right to view Judge Notes, ViewEditCourtNote gives right to view Court Notes.  The user that created the note will always have the right to view any note they made.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="PrivateNote"), Category("Database Fields"), Description("Indicates the type of note.  Enumeration 0 = Public, 1= Private, 2 = Judge, 3 = WebPersonal, 4 = Court.  Used in Conjunction with rights to view Notes. ViewEditPrivateNote gives right to view Private notes and Web Personal notes, ViewEditJudgeNote gives right to view Judge Notes, ViewEditCourtNote gives right to view Court Notes.  The user that created the note will always have the right to view any note they made.")> _
Public Overridable Property PrivateNote As Short
 Get
  Return _PrivateNote
 End Get
 Set(value As Short)
 If Not value = _PrivateNote Then
  ' internal code generated.  Do not edit
  ValueChanged("PrivateNote", _PrivateNote, value)
  _PrivateNote = value
  If Not _bSuppressDirty Then
   RaiseEvent PrivateNoteChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   Party ID that created this record
''' </summary>
''' <remarks>
'''  Field Type int 
'''  Default: ((0)), MaxLength: 4, NativeType: int 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record")> _
Public Overridable Property CreateByUserID As Integer
 Get
  Return _CreateByUserID
 End Get
 Set(value As Integer)
 If Not value = _CreateByUserID Then
  ' internal code generated.  Do not edit
  ValueChanged("CreateByUserID", _CreateByUserID, value)
  _CreateByUserID = value
  If Not _bSuppressDirty Then
   RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   The date/time this record was created.
''' </summary>
''' <remarks>
'''  Field Type datetime 
'''  Default: (getdate()), MaxLength: 8, NativeType: datetime 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
Public Overridable Property CreateDate As Date
 Get
  Return _CreateDate
 End Get
 Set(value As Date)
 If Not value = _CreateDate Then
  ' internal code generated.  Do not edit
  ValueChanged("CreateDate", _CreateDate, value)
  _CreateDate = value
  If Not _bSuppressDirty Then
   RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   Party  ID that last modified this record.
''' </summary>
''' <remarks>
'''  Field Type int 
'''  Default: ((0)), MaxLength: 4, NativeType: int 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party  ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party  ID that last modified this record.")> _
Public Overridable Property ModifyByUserID As Integer
 Get
  Return _ModifyByUserID
 End Get
 Set(value As Integer)
 If Not value = _ModifyByUserID Then
  ' internal code generated.  Do not edit
  ValueChanged("ModifyByUserID", _ModifyByUserID, value)
  _ModifyByUserID = value
  If Not _bSuppressDirty Then
   RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

''' <summary>
'''   The last date/time this record was modified.
''' </summary>
''' <remarks>
'''  Field Type datetime 
'''  Default: (getdate()), MaxLength: 8, NativeType: datetime 
'''  OBTS = False
''' </remarks>
<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
Public Overridable Property ModifyDate As Date
 Get
  Return _ModifyDate
 End Get
 Set(value As Date)
 If Not value = _ModifyDate Then
  ' internal code generated.  Do not edit
  ValueChanged("ModifyDate", _ModifyDate, value)
  _ModifyDate = value
  If Not _bSuppressDirty Then
   RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
  End If
 End If
 End Set
End Property

	'''   property returning associated CaseNoteParties
	'''  Relationship: tblCaseNote -> tblCaseNoteParty
	<ForeignKeyTable("tblCaseNoteParty", "CaseNoteID", "tblCaseNote", "CaseNoteID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblCaseNote (Stores notes (with permissions to view) per case.) based on values of CaseNoteID "), Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseNoteParties() As cCaseNoteParties
		Get
			If _FKT_CaseNoteParties Is Nothing Then
				_FKT_CaseNoteParties = New cCaseNoteParties(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					Dim sSQL As String = "SELECT " & _FKT_CaseNoteParties.GetCSVListofDBFields() & " FROM " & _FKT_CaseNoteParties.GetTableName & " WITH (NOLOCK) WHERE CaseNoteID = @CaseNoteID"
					Dim cmdCaseNoteParty As Common.DbCommand = _DB.GetCommand(sSQL)
					Try
						cmdCaseNoteParty.Parameters.Add(_DB.Param("@CaseNoteID", Me.CaseNoteID))
						_FKT_CaseNoteParties.Load(cmdCaseNoteParty)
					Catch
						_FKT_CaseNoteParties = Nothing
						Throw
					Finally
						cmdCaseNoteParty.Dispose()
					End Try
				End If
				_FKT_CaseNoteParties.ParentItem = Me
				_FKT_CaseNoteParties.ParentCaseNote = Me
				InitChildClass(_FKT_CaseNoteParties)
			End If
			
			Return _FKT_CaseNoteParties
		End Get
	End Property

	'''   property returning associated CaseNoteDocuments
	'''  Relationship: tblCaseNote -> tblCaseNoteDocument
	<ForeignKeyTable("tblCaseNoteDocument", "CaseNoteID", "tblCaseNote", "CaseNoteID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblCaseNote (Stores notes (with permissions to view) per case.) based on values of CaseNoteID "), Category("ForeignKeyChildProperty")> _
	Public Overridable ReadOnly Property CaseNoteDocuments() As cCaseNoteDocuments
		Get
			If _FKT_CaseNoteDocuments Is Nothing Then
				_FKT_CaseNoteDocuments = New cCaseNoteDocuments(_DB_, _GlobalClass)
				If Me.ID > 0 Then
					Dim sSQL As String = "SELECT " & _FKT_CaseNoteDocuments.GetCSVListofDBFields() & " FROM " & _FKT_CaseNoteDocuments.GetTableName & " WITH (NOLOCK) WHERE CaseNoteID = @CaseNoteID"
					Dim cmdCaseNoteDocument As Common.DbCommand = _DB.GetCommand(sSQL)
					Try
						cmdCaseNoteDocument.Parameters.Add(_DB.Param("@CaseNoteID", Me.CaseNoteID))
						_FKT_CaseNoteDocuments.Load(cmdCaseNoteDocument)
					Catch
						_FKT_CaseNoteDocuments = Nothing
						Throw
					Finally
						cmdCaseNoteDocument.Dispose()
					End Try
				End If
				_FKT_CaseNoteDocuments.ParentItem = Me
				_FKT_CaseNoteDocuments.ParentCaseNote = Me
				InitChildClass(_FKT_CaseNoteDocuments)
			End If
			
			Return _FKT_CaseNoteDocuments
		End Get
	End Property


	' This routine will allow the Dispose Routine to release all item in this class explicitly set to Nothing (For Releasing References\Garbage Collection\ Memory Management)
	''' <summary>
	''' Sets all Child Member Variables Used For Internal Memory Management to Nothing
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' internal code generated.  Do not edit
		_FKT_CaseNoteParties = Nothing
		' internal code generated.  Do not edit
		_FKT_CaseNoteDocuments = Nothing

		' Additional Global Reference Cleanup
		_GlobalClass = Nothing
	End Sub

End Class
