' Supplies the base collection and base row classes for DOR worksheet records. The collection
' loads rows by DORWorksheetID through a parameterized query and finds an item by that key. The
' row class holds one field per column. Each setter acts only when the new value differs from the
' stored one: it checks string length, passes the old and new values to ValueChanged, stores the
' value (trimmed for strings), and raises that field's Changed event unless _bSuppressDirty is
' set. Both classes accept an optional cGlobal and database that override CourtDataLayer's shared
' ones, falling back to those when absent.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
'''tblDORWorksheet table has no MS_Description Extended Property
''' </summary>
<Serializable(), System.ComponentModel.Description("Collection of cDORWorksheet objects for tblDORWorksheet Table - (tblDORWorksheet table has no MS_Description Extended Property)"), _
 FENRIZATableInfo("tblDORWorksheet", "(tblDORWorksheet table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SharedRemoting, FENRIZATableInfo.eCollectionOrItem.Collection, _
 ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDORWorksheet", CollectionClassName:="cDORWorksheets", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
Public MustInherit Class cBaseDORWorksheets
	Inherits FENRIZABaseClassCollection(Of cDORWorksheet)
    ''' <summary>
    ''' Set only to a cGlobal other than the shared one; Nothing means GlobalClass returns
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
        End Get
    End Property


	''' <summary>
	''' me constructor
	''' </summary>
	''' <remarks></remarks>
	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Skipping the shared instance keeps _GlobalClass Nothing, so GlobalClass reads
		' GlobalsShared whether Nothing or the shared object was passed.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
		End If
		' _DB_ is overridden only for a non-null database that is not DataBaseShared; otherwise
		' the base keeps whatever MyBase.New set.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub

    ''' <summary>
    ''' me constructor
    ''' </summary>
    Sub New()
        Init()
    End Sub

    <System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblDORWorksheet index on the DORWorksheetID column (PRIMARY KEY)"), IndexInfoItem("PK_tblDORWorksheet", "", True, True, True, "tblDORWorksheet", "DORWorksheetID")> _
    Public Overridable Function LoadByDORWorksheetID(ByVal pDORWorksheetID As Integer) As Integer
		'Declare the strSQL variable to hold the sql statement.
        Dim strSQL As String = "" _
           & "SELECT " & GetCSVListofDBFields() _
           & " FROM " & GetTableName _
           & " WITH (NOLOCK) WHERE DORWorksheetID = @DORWorksheetID"

	    ' Only the key value is a parameter. The column list and table name come from
	    ' GetCSVListofDBFields and GetTableName.
	    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@DORWorksheetID", pDORWorksheetID))

		Dim iReturn As Integer
		' The Finally block disposes the command even when Load throws; in that case the exception
		' propagates and iReturn is never returned.
		Try
			iReturn = Load(cmd)
		Finally
			cmd.Dispose()
		End Try
		Return iReturn
    End Function

    <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblDORWorksheet index on the DORWorksheetID column (PRIMARY KEY)")> _
    Public Overridable Function GetByDORWorksheetID(ByVal pDORWorksheetID As Integer) As cDORWorksheet
        ' Finds the item by the DORWorksheetID field through GetItemByFieldValue; no query is
        ' built here.
        Return GetItemByFieldValue("DORWorksheetID", pDORWorksheetID)
    End Function

    ''' <summary>
    ''' Properly dispose of this object
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' This is cleared after the base disposal, leaving GlobalClass to fall back to the shared
        ' instance.
        _GlobalClass = Nothing
    End Sub

End Class
''' <summary>
'''tblDORWorksheet table has no MS_Description Extended Property
''' </summary>
<Serializable(), System.ComponentModel.Description("(tblDORWorksheet table has no MS_Description Extended Property) - Individual Row Class for the tblDORWorksheet Table"), System.ComponentModel.Category("Foreign Parents"), _
 FENRIZATableInfo("tblDORWorksheet", "(tblDORWorksheet table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SharedRemoting, FENRIZATableInfo.eCollectionOrItem.Item, _
 ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDORWorksheet", CollectionClassName:="cDORWorksheets", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseDORWorksheet
	Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' A per-row cGlobal override that follows the same fallback rule as the collection's.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
        End Get
    End Property


    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
		End If
		' As in the collection, the row keeps its own database only when one other than
		' DataBaseShared is given.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Override the default init to set customized defaults based on a new row or record in SQL
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' Base Init runs first, so the _HasChildTable value set after it is not overwritten by it;
        ' rows of this table are marked as having no child table.
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' me constructor
    ''' </summary>
    Sub New()
        ' The base parameterless constructor runs implicitly, then Init, with no cGlobal or
        ' database override.
        Init()
    End Sub


    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentDORWorksheets() As cDORWorksheets
        Get
            ' Exposes the base ParentCollection typed as cDORWorksheets; its attributes hide it
            ' from data binding and property browsers.
            Return ParentCollection
        End Get
    End Property

	''' <summary>
	''' ID writes _DORWorksheetID directly. Setting ID therefore skips ValueChanged and never raises
	''' DORWorksheetIDChanged, unlike setting DORWorksheetID.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _DORWorksheetID
		End Get
		Set(ByVal Value As Integer)
			_DORWorksheetID = Value
		End Set
	End Property

	' Event - DORWorksheetIDChanged
	<System.ComponentModel.Description("Event fired when the value in the ""DORWorksheetID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DORWorksheetIDChanged As EventHandler


	''' <summary>
	''' The backing field is shared by ID and DORWorksheetID, so a change through either property is
	''' seen by both getters.
	''' </summary>
	Protected _DORWorksheetID As Integer = 0


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key for the DOR Worksheet table"), _
     DBColumn(False, DbType.Int32, OBTS:=False, DefaultValue:="", MaxLength:=4, NativeType:="int", PrimaryKey:=True, Description:="Primary Key for the DOR Worksheet table", ColumnName:="DORWorksheetID")> _
    Public Overridable Property DORWorksheetID() As Integer
		Get
			Return _DORWorksheetID
		End Get
        Set(ByVal Value As Integer)
            ' Equal values return early, so assigning the current key neither records a change nor
            ' raises the event.
            If _DORWorksheetID <> Value Then
                ' ValueChanged receives the old value before the field is overwritten. It is
                ' called whether or not _bSuppressDirty is set; only the event depends on that
                ' flag.
                ValueChanged("DORWorksheetID", _DORWorksheetID, Value)
                _DORWorksheetID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent DORWorksheetIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property


	' Event - DORSectionChanged
	<System.ComponentModel.Description("Event fired when the value in the ""DORSection"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DORSectionChanged As EventHandler


	Protected _DORSection As String = String.Empty


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("DOR Section.  Available sections stored in tblLookup - LookupGroup = DORSection"), _
     DBColumn(True, DbType.AnsiString, OBTS:=False, DefaultValue:="", MaxLength:=50, NativeType:="varchar", PrimaryKey:=False, _
     Description:="DOR Section.  Available sections stored in tblLookup - LookupGroup = DORSection", ColumnName:="DORSection")> _
    Public Overridable Property DORSection() As String
		Get
			Return _DORSection
		End Get
        Set(ByVal Value As String)
			' The incoming text is compared untrimmed against the stored trimmed text. For
			' example, with "abc" stored, assigning "abc " passes this test, records a change and
			' raises DORSectionChanged, yet the stored value stays "abc".
			If _DORSection <> Value Then
				' The limit matches varchar(50) and is tested before trimming. For example, 48
				' characters plus three trailing spaces throws, although the trimmed 48 would fit.
				' A Nothing value equals an empty stored string under VB comparison and is
				' ignored. Against a non-empty stored string it is taken as an empty string and
				' clears the field.
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("DORSection", _DORSection, Value)
				' Trimming happens after ValueChanged, so ValueChanged sees the untrimmed text
				' while the field keeps the trimmed one.
				_DORSection = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent DORSectionChanged(Me, EventArgs.Empty)
				End If
			End If
        End Set
	End Property


	' Event - DORLineItemChanged
	<System.ComponentModel.Description("Event fired when the value in the ""DORLineItem"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DORLineItemChanged As EventHandler


	Protected _DORLineItem As String = String.Empty


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("DOR Line Item.  Available line items stored in tblLookup - LookupGroup = DORLineItem"), _
     DBColumn(True, DbType.AnsiString, OBTS:=False, DefaultValue:="", MaxLength:=50, NativeType:="varchar", PrimaryKey:=False, _
     Description:="DOR Line Item.  Available line items stored in tblLookup - LookupGroup = DORLineItem", ColumnName:="DORLineItem")> _
    Public Overridable Property DORLineItem() As String
		Get
			Return _DORLineItem
		End Get
        Set(ByVal Value As String)
			' Comparing against the stored trimmed text means re-assigning a value with leading or
			' trailing spaces always counts as a change.
			If _DORLineItem <> Value Then
				' Same rules as DORSection: the 50-character limit is tested on the untrimmed
				' text, and Nothing is taken as an empty string.
				If Value Is Nothing Then Value = String.Empty
				' The check comes before ValueChanged. A 51-character value therefore throws with
				' nothing recorded, no event raised, and _DORLineItem unchanged.
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("DORLineItem", _DORLineItem, Value)
				_DORLineItem = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent DORLineItemChanged(Me, EventArgs.Empty)
				End If
			End If
        End Set
	End Property


	' Event - StatuteNumberChanged
	<System.ComponentModel.Description("Event fired when the value in the ""StatuteNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event StatuteNumberChanged As EventHandler


	Protected _StatuteNumber As String = String.Empty


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Statutory Citation from DOR Worksheet form"), _
     DBColumn(True, DbType.AnsiString, OBTS:=False, DefaultValue:="", MaxLength:=50, NativeType:="varchar", PrimaryKey:=False, _
     Description:="Statutory Citation from DOR Worksheet form", ColumnName:="StatuteNumber")> _
    Public Overridable Property StatuteNumber() As String
		Get
			Return _StatuteNumber
		End Get
        Set(ByVal Value As String)
			If _StatuteNumber <> Value Then
				' Same rules as DORSection: the 50-character limit is tested on the untrimmed
				' text, and Nothing is taken as an empty string.
				If Value Is Nothing Then Value = String.Empty
				' A throw here leaves _StatuteNumber and the change record untouched, because the
				' check precedes ValueChanged.
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("StatuteNumber", _StatuteNumber, Value)
				_StatuteNumber = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent StatuteNumberChanged(Me, EventArgs.Empty)
				End If
			End If
        End Set
	End Property


	' Event - DescriptionChanged
	<System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event DescriptionChanged As EventHandler


	Protected _Description As String = String.Empty


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Revenue Description from DOR Worksheet form"), _
     DBColumn(True, DbType.AnsiString, OBTS:=False, DefaultValue:="", MaxLength:=500, NativeType:="varchar", PrimaryKey:=False, _
     Description:="Revenue Description from DOR Worksheet form", ColumnName:="Description")> _
    Public Overridable Property Description() As String
		Get
			Return _Description
		End Get
        Set(ByVal Value As String)
			' This follows the same rules as DORSection, with the limit raised to 500 to match
			' varchar(500): 500 characters pass and 501 throw, counted before trimming.
			If _Description <> Value Then
				If Value Is Nothing Then Value = String.Empty
				If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				ValueChanged("Description", _Description, Value)
				' The stored text is trimmed, so a description of only spaces ends up as an empty
				' string.
				_Description = Value.Trim
				If _bSuppressDirty = False Then
					RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
        End Set
	End Property


	' Event - CreateByUserIDChanged
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler


	''' <summary>
	''' Starts at zero, the same value the column default ((0)) gives.
	''' </summary>
	Protected _CreateByUserID As Integer = 0


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record"), _
     DBColumn(True, DbType.Int32, OBTS:=False, DefaultValue:="((0))", MaxLength:=4, NativeType:="int", PrimaryKey:=False, _
     Description:="Party ID that created this record", ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
        Set(ByVal Value As Integer)
            ' Integer fields have no length or Nothing handling; any differing Int32 value is
            ' accepted.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property


	' Event - CreateDateChanged
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler


	''' <summary>
	''' Nothing for a Date is the Date type's default value, not a null. An unset CreateDate
	''' therefore holds that minimum value, not an empty one.
	''' </summary>
	Protected _CreateDate As Date = Nothing


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created."), _
     DBColumn(True, DbType.DateTime, OBTS:=False, DefaultValue:="(getdate())", MaxLength:=8, NativeType:="datetime", PrimaryKey:=False, _
     Description:="The date/time this record was created.", ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
        Set(ByVal Value As Date)
			' Date equality is exact to the tick, so a value that differs only by milliseconds
			' still counts as a change and raises CreateDateChanged.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
        End Set
	End Property


	' Event - ModifyByUserIDChanged
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler


	''' <summary>
	''' Starts at zero, the same value as the column default ((0)).
	''' </summary>
	Protected _ModifyByUserID As Integer = 0


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record."), _
     DBColumn(True, DbType.Int32, OBTS:=False, DefaultValue:="((0))", MaxLength:=4, NativeType:="int", PrimaryKey:=False, _
     Description:="Party ID that last modified this record.", ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
	End Property


	' Event - ModifyDateChanged
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler


	''' <summary>
	''' Like CreateDate, this starts at the Date default value instead of a null.
	''' </summary>
	Protected _ModifyDate As Date = Nothing


    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified."), _
     DBColumn(True, DbType.DateTime, OBTS:=False, DefaultValue:="(getdate())", MaxLength:=8, NativeType:="datetime", PrimaryKey:=False, _
     Description:="The last date/time this record was modified.", ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
        Set(ByVal Value As Date)
			' The comparison is exact to the tick, as for CreateDate.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If _bSuppressDirty = False Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
        End Set
	End Property


	''' <summary>
	''' Properly dispose of this object
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first; clearing _GlobalClass afterwards makes later reads of
		' GlobalClass return the shared instance.
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
