' Holds one row of the tblCaseNoteDocument table as a base class, with one protected field per
' column and an overridable property over each. Every column setter follows the same path: it
' compares the new value with the stored one, passes the column name and the old and new values to
' the inherited ValueChanged, stores the value, and then raises that column's change event unless
' _bSuppressDirty is set. The constructors take an optional database handle and global object and
' keep them only when they differ from the shared instances, then call Init. Dispose runs the base
' cleanup and drops the per-instance global.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

' ReSharper disable InconsistentNaming


<Serializable()> _
<FENRIZATableInfo("tblCaseNoteDocument", "(tblCaseNoteDocument table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.CLASS_COLLECTION, FENRIZATableInfo.eCollectionOrItem.COLLECTION_CLASS, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseNoteDocument", CollectionClassName:="cCaseNoteDocuments", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblCaseNoteDocument table has no MS_Description Extended Property) - Individual Row Class for the tblCaseNoteDocument Table")> _
Public MustInherit Class cBaseCaseNoteDocument
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Stays Nothing unless a constructor received a global other than GlobalsShared; GlobalClass
	''' reads through it with a fallback.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing		
	''' <summary>
	''' Backs both CaseNoteDocumentID and the overridden ID property, so either one reads and writes
	''' the same key value.
	''' </summary>
	Protected _CaseNoteDocumentID As Integer = 0
	Protected _CaseNoteID As Integer = 0
	Protected _CaseDocketID As Integer = 0
	Protected _CaseDocketDocumentID As Integer = 0
	''' <summary>
	''' String columns start empty rather than Nothing, so the setters' &lt;&gt; comparison and
	''' value.Length work on a fresh row.
	''' </summary>
	Protected _DocumentName As String = String.Empty
	Protected _DocumentPath As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Both date columns start at Date.MinValue until they are assigned or loaded.
	''' </summary>
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	Protected _IsUserUploaded As Boolean = False
		
	
	''' <summary>
	''' Returns the instance's own global when one was stored, otherwise GlobalsShared, so callers
	''' get a global even when the row was built with Nothing or with the shared one.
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

	''' <summary>
	''' Builds a row bound to a given database handle and global; either argument may be Nothing or
	''' the shared instance, and then the base or shared values are used instead.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)

		' Keeping only a distinct global leaves _GlobalClass Nothing in the common case, so
		' GlobalClass resolves to GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If			

		'avoid calling new again on the already instanced DBShared variable
		'just setting it causes the DB statics to be initialized
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Init runs after _DB_ and _GlobalClass are assigned, so an overriding Init already sees
		' the database handle and global chosen here.
		Me.Init()
								
	End Sub
					
	''' <summary>
	''' Leaves _GlobalClass Nothing, so GlobalClass on a row made this way always returns
	''' GlobalsShared.
	''' </summary>
	Public Sub New()
		MyBase.New()

		Me.Init()
					
	End Sub
			
	''' <summary>
	''' Runs the base initialisation first and then marks the row type as having no child table;
	''' because the assignment follows MyBase.Init, False is what remains after Init.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		
		_HasChildTable = False

	End Sub
	
	
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseNoteDocuments() As cCaseNoteDocuments
		Get
			' Returns the inherited ParentCollection exposed as cCaseNoteDocuments; it is hidden
			' from designers and data binding by the attributes above.
			Return Me.ParentCollection
		End Get
	End Property
		
	''' <summary>
	''' Maps the generic ID onto the primary key field; unlike the CaseNoteDocumentID setter, this
	''' setter writes the field directly without calling ValueChanged or raising
	''' CaseNoteDocumentIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseNoteDocumentID
		End Get
		Set(value As Integer)
			_CaseNoteDocumentID = value
		End Set
	End Property


	

	''' <summary>
	''' Each change event is raised by its property setter only when the new value differs from the
	''' stored one and _bSuppressDirty is False.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseNoteDocumentID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseNoteDocumentIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseNoteID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseNoteIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseDocketIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseDocketDocumentID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseDocketDocumentIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""DocumentName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DocumentNameChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""DocumentPath"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DocumentPathChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""IsUserUploaded"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event IsUserUploadedChanged As EventHandler


	
	''' <summary>
	''' Marks the primary key column; the Obsolete attribute on this and every other column property
	''' makes the compiler warn wherever the property is used.
	''' </summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseNoteDocumentID"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property CaseNoteDocumentID() As Integer
		Get
			Return _CaseNoteDocumentID
		End Get
		Set(value As Integer)
			' Assigning an equal value is a no-op: ValueChanged is not called and no event fires.
			' ValueChanged runs before the store, so it sees the old value still in the field.
			If _CaseNoteDocumentID <> value Then
				ValueChanged("CaseNoteDocumentID", _CaseNoteDocumentID, value)
				_CaseNoteDocumentID = value
				' _bSuppressDirty only silences the event; the new value is still stored and
				' ValueChanged is still called.
				If Not _bSuppressDirty Then
					RaiseEvent CaseNoteDocumentIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseNoteID"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property CaseNoteID() As Integer
		Get
			Return _CaseNoteID
		End Get
		Set(value As Integer)
			If _CaseNoteID <> value Then
				ValueChanged("CaseNoteID", _CaseNoteID, value)
				_CaseNoteID = value
				If Not _bSuppressDirty Then
					RaiseEvent CaseNoteIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property CaseDocketID() As Integer
		Get
			Return _CaseDocketID
		End Get
		Set(value As Integer)
			If _CaseDocketID <> value Then
				ValueChanged("CaseDocketID", _CaseDocketID, value)
				_CaseDocketID = value
				If Not _bSuppressDirty Then
					RaiseEvent CaseDocketIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketDocumentID"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property CaseDocketDocumentID() As Integer
		Get
			Return _CaseDocketDocumentID
		End Get
		Set(value As Integer)
			If _CaseDocketDocumentID <> value Then
				ValueChanged("CaseDocketDocumentID", _CaseDocketDocumentID, value)
				_CaseDocketDocumentID = value
				If Not _bSuppressDirty Then
					RaiseEvent CaseDocketDocumentIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.String, PrimaryKey:=False, Description:="", MaxLength:=100, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="DocumentName"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property DocumentName() As String
		Get
			Return _DocumentName
		End Get
		Set(value As String)
			' VB's string <> treats Nothing as equal to an empty string, so assigning Nothing
			' while the field is empty does nothing.
			If _DocumentName <> value Then
				' The 100-character limit is checked on the untrimmed value, so a 98-character
				' name with three trailing spaces (101 characters) throws even though its trimmed
				' form would fit.
				If value.Length > 100 Then
					Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("DocumentName", _DocumentName, value)
				' Only the trimmed text is stored, while ValueChanged received the untrimmed
				' value. For example, assigning "a.pdf " stores "a.pdf"; assigning "a.pdf " again
				' compares "a.pdf" with "a.pdf ", finds them unequal, and runs ValueChanged and
				' the event a second time.
				_DocumentName = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent DocumentNameChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.String, PrimaryKey:=False, Description:="", MaxLength:=255, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="DocumentPath"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property DocumentPath() As String
		Get
			Return _DocumentPath
		End Get
		Set(value As String)
			If _DocumentPath <> value Then
				' The limit here is 255 characters. As with DocumentName, it is checked before
				' trimming and throws MaxLengthExceededException with the table name and the
				' setter's method name.
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				End If
				ValueChanged("DocumentPath", _DocumentPath, value)
				' Trailing and leading spaces are dropped on store, so reading the property back
				' can give a shorter string than was assigned.
				_DocumentPath = value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent DocumentPathChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(value As Integer)
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(value As Date)
			' Date comparison includes the time of day, so two values on the same day but at
			' different times count as a change.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(value As Integer)
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(value As Date)
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	''' <summary>
	''' The column's database default is ((0)), which matches the False this field starts with.
	''' </summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
		 DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IsUserUploaded"), _
		 System.ComponentModel.Category("Database Fields"), _
		 System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
	Public Overridable Property IsUserUploaded() As Boolean
		Get
			Return _IsUserUploaded
		End Get
		Set(value As Boolean)
			If _IsUserUploaded <> value Then
				ValueChanged("IsUserUploaded", _IsUserUploaded, value)
				_IsUserUploaded = value
				If Not _bSuppressDirty Then
					RaiseEvent IsUserUploadedChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	
	''' <summary>
	''' Clears the per-instance global after the base dispose runs, so GlobalClass afterwards falls
	''' back to GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class
