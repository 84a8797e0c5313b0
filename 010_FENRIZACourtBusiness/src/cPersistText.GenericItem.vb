Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Constants

' TO TURN ON AUDIT FOR THIS CLASS, ADD "::<class table name="tblPersistText"  ..."  
' TO THE BOTTOM OF THE GlobalTriggers.sql SCRIPT AND DELETE FROM dbo.tblAuditDataBaseTables WHERE TableName = 'tblPersistText'
' All Table and summary Class business layer class code is auto-generated from the Database Schema by GenerateClasses.vbs - 11/15/2011 10:22:08 PM
' DO NOT DELETE or MODIFY THIS WARNING
' AND DO NOT MODIFY THIS CODE IN THIS FILE - ALL MODIFICATIONS MUST BE DONE IN THE APPROPRIATE CUSTOM PARTIAL CLASS FILE
' <SUMMARY METADATA TYPE="Class">
' <PRESENTATION LAYER OBJECTS TYPE="Object" DISPLAY_NAME="cPersistText" REFERENCE_NAME="">
' <Object name="cPersistText">
' <description>Holds String Properties for Wizard Page Controls - Must be Property and Method compatible with cRulesEngine global object as well, since passed through to </description>
' </Object>
' </PRESENTATION LAYER OBJECTS>
' <TABLE_VIEW_SP VIEW="vPersistText" TABLE="tblPersistText" STORED_PROCEDURE="spGetPersistText" INHERITS="" CACHING="0">
' <COLUMN_LIST>
' <COLUMN NAME="PersistTextID" TYPE="int" IS_NULLABLE="NO" COLUMN_DEFAULT="" CAPTION="Persist Text ID" PRIMARY_KEY="1" IDENTITY="1"></COLUMN>
' <COLUMN NAME="ParentName" TYPE="varchar" IS_NULLABLE="NO" COLUMN_DEFAULT="" SIZE="255" CAPTION="Parent Name" BUSINESS_INDEX="1"></COLUMN>
' <COLUMN NAME="ControlName" TYPE="varchar" IS_NULLABLE="NO" COLUMN_DEFAULT="" SIZE="100" CAPTION="Control Name" BUSINESS_INDEX="2"></COLUMN>
' <COLUMN NAME="DisplayText" TYPE="varchar" IS_NULLABLE="NO" COLUMN_DEFAULT="" SIZE="500" CAPTION="Display Text"></COLUMN>
' <COLUMN NAME="DBInfoText" TYPE="varchar" IS_NULLABLE="NO" COLUMN_DEFAULT="" SIZE="500" CAPTION="DB Info Text"></COLUMN>
' <COLUMN NAME="IsNew" TYPE="bit" IS_NULLABLE="NO" COLUMN_DEFAULT="((0))" CAPTION="New Text Flag"></COLUMN>
' <COLUMN NAME="DisableInDesigner" TYPE="bit" IS_NULLABLE="NO" COLUMN_DEFAULT="((0))" CAPTION="Designer Disable Flag"></COLUMN>
' <COLUMN NAME="Comments" TYPE="varchar" IS_NULLABLE="YES" COLUMN_DEFAULT="" SIZE="-1" CAPTION="Comments"></COLUMN>
' </COLUMN_LIST>
' <BUSINESS_INDEXES>
' <INDEX NAME="IX_tblPersistText_FormName" DISPLAY_NAME="ParentName" UNIQUE="0" IS_UNIQUE_CONSTRAINT="0" COLUMNS="ParentName"></INDEX>
' <INDEX NAME="IX_tblPersistText_ParentName_ControlName" DISPLAY_NAME="ParentName + ControlName" UNIQUE="0" IS_UNIQUE_CONSTRAINT="0" COLUMNS="ParentName,ControlName"></INDEX>
' </BUSINESS_INDEXES>
' <SAVE_OPTIONS DELETEPROC="" UPDATEPROC="" DEFAULT_SAVE_PROC="1" CUSTOM_SPROC_CALL=""></SAVE_OPTIONS>
' <LOAD_OPTIONS DEFAULT_LOAD_PROC="1" CUSTOM_SELECT_SPROC=""></LOAD_OPTIONS>
' </TABLE_VIEW_SP>
' <WIZARD_PAGES>
' </WIZARD_PAGES>
' </SUMMARY METADATA>


<Serializable(), _
	FENRIZATableInfo("tblPersistText", "Stores text replacements for the text properties of controls used in BM" _
	 & " Client", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, SingleClassName:="cPersistText", _
CollectionClassName:="cPersistTexts", HasGlobalPointer:=True)> _
	Partial Public Class cPersistText
	Inherits FENRIZABaseClassItem(Of cPersistTexts)

	Public Event WasModified()
	Public Event PropertyWasModified(ByVal PropName As String, ByVal NewValue As Object)

	''' <summary>
	''' Use to get a global level object and data environment, allowing database access
	''' </summary>
	''' <remarks></remarks>
	Public Sub New(ByVal pGlobal As cGlobal)
		MyBase.new(pGlobal)
	End Sub

	''' <summary>
	''' User to get a parent level object and data environment, allowing database access
	''' </summary>
	''' <param name="pPersistTexts">Parent cPersistTexts</param>
	''' <remarks></remarks>
	Public Sub New(ByVal pPersistTexts As cPersistTexts)
		' An item built this way gets its data environment through its parent cPersistTexts
		' collection.
		MyBase.new(pPersistTexts)
	End Sub

	''' <summary>
	''' Use to get a object with no parent, and no database access.
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		' An item built this way has no parent and no database access, so it can only hold
		' values in memory.
		MyBase.new()
	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		' This override only delegates to the base. Any cleanup added for this item belongs
		' before that call.
		MyBase.Dispose(disposing)

	End Sub

	' <PROPERTY NAME="PersistTextID" FIELD="PersistTextID" TYPE="int" REQUIRED="0" KEY="1" DEFAULT="">
	''' <summary>
	''' Gets and sets the PersistTextID field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("PK field PersistTextID of type int in database table tblPersistText")> _
	Public Property PersistTextID() As Integer
		Get
			' The metadata marks this column as an identity primary key, so the database
			' assigns its value.
			Return MyBase.GetValue(FieldNames.PersistTextID)
		End Get
		Set(ByVal value As Integer)
			MyBase.SetValue(FieldNames.PersistTextID, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="ParentName" FIELD="ParentName" TYPE="varchar" REQUIRED="1" KEY="0" DEFAULT="">
	''' <summary>
	''' Gets and sets the ParentName field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field ParentName of type varchar in database table tblPersistText")> _
	Public Property ParentName() As String
		Get
			' Required column, up to 255 characters. Together with ControlName it is the
			' lookup key, but neither index is unique, so the same pair may exist more than
			' once.
			Return MyBase.GetValue(FieldNames.ParentName)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue(FieldNames.ParentName, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="ControlName" FIELD="ControlName" TYPE="varchar" REQUIRED="1" KEY="0" DEFAULT="">
	''' <summary>
	''' Gets and sets the ControlName field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field ControlName of type varchar in database table tblPersistText")> _
	Public Property ControlName() As String
		Get
			' Required column, up to 100 characters, and the second part of the ParentName
			' plus ControlName lookup.
			Return MyBase.GetValue(FieldNames.ControlName)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue(FieldNames.ControlName, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="DisplayText" FIELD="DisplayText" TYPE="varchar" REQUIRED="1" KEY="0" DEFAULT="">
	''' <summary>
	''' Gets and sets the DisplayText field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field DisplayText of type varchar in database table tblPersistText")> _
	Public Property DisplayText() As String
		Get
			' The column holds up to 500 characters and does not allow nulls.
			Return MyBase.GetValue(FieldNames.DisplayText)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue(FieldNames.DisplayText, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="DBInfoText" FIELD="DBInfoText" TYPE="varchar" REQUIRED="1" KEY="0" DEFAULT="">
	''' <summary>
	''' Gets and sets the DBInfoText field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field DBInfoText of type varchar in database table tblPersistText")> _
	Public Property DBInfoText() As String
		Get
			' Up to 500 characters and not nullable in the table, like DisplayText.
			Return MyBase.GetValue(FieldNames.DBInfoText)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue(FieldNames.DBInfoText, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="IsNew" FIELD="IsNew" TYPE="bit" REQUIRED="1" KEY="0" DEFAULT="((0))">
	''' <summary>
	''' Gets and sets the IsNew field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field IsNew of type bit in database table tblPersistText")> _
	Public Property IsNew() As Boolean
		Get
			' This reads the stored bit column captioned "New Text Flag". The database default
			' is 0.
			Return MyBase.GetValue(FieldNames.IsNew)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue(FieldNames.IsNew, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="DisableInDesigner" FIELD="DisableInDesigner" TYPE="bit" REQUIRED="1" KEY="0" DEFAULT="((0))">
	''' <summary>
	''' Gets and sets the DisableInDesigner field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field DisableInDesigner of type bit in database table tblPersistText")> _
	Public Property DisableInDesigner() As Boolean
		Get
			' Stored bit column with a database default of 0.
			Return MyBase.GetValue(FieldNames.DisableInDesigner)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue(FieldNames.DisableInDesigner, value)
		End Set
	End Property
	' </PROPERTY>

	' <PROPERTY NAME="Comments" FIELD="Comments" TYPE="varchar" REQUIRED="0" KEY="0" DEFAULT="">
	''' <summary>
	''' Gets and sets the Comments field in the tblPersistText database table
	''' </summary>
	<Category("Table Fields"), Description("Simple field Comments of type varchar in database table tblPersistText")> _
	Public Property Comments() As String
		Get
			' The only nullable column, declared with SIZE -1, which is varchar(max). Expect
			' Nothing here when no comment was stored.
			Return MyBase.GetValue(FieldNames.Comments)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue(FieldNames.Comments, value)
		End Set
	End Property
	' </PROPERTY>


End Class
