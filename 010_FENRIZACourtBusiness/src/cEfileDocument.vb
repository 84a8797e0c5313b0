Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Row class for tblEfileDocument. The table class cBaseEfileDocument holds most columns; this class
''' adds the docket text and filing order the filer sent, and the filed images (tblDocument rows whose
''' SourceTableName is tblEfileDocument).
''' </summary>
Public Class cEfileDocument
	Inherits cBaseEfileDocument

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.")> _
	Public Sub New()
		MyBase.New()
	End Sub

	Private _DocketText As String = String.Empty
	Private _SequenceNumber As Integer = 0
	Private _documents As cDocuments = Nothing

	''' <summary>The docket text the filer asked for; empty when the docket code's text is to be used.</summary>
	<CategoryAttribute("Database Fields")> _
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Docket text sent with the filed document.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketText")> _
	Public Overridable Property DocketText() As String
		Get
			Return _DocketText
		End Get
		Set(ByVal Value As String)
			If _DocketText <> Value Then
				Me.ValueChanged("DocketText", _DocketText, Value)
				_DocketText = If(Value Is Nothing, String.Empty, Value)
			End If
		End Set
	End Property

	''' <summary>The place of the document in the filing; the dockets are created in this order.</summary>
	<CategoryAttribute("Database Fields")> _
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order of the document within the filing.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumber")> _
	Public Overridable Property SequenceNumber() As Integer
		Get
			Return _SequenceNumber
		End Get
		Set(ByVal Value As Integer)
			If _SequenceNumber <> Value Then
				Me.ValueChanged("SequenceNumber", _SequenceNumber, Value)
				_SequenceNumber = Value
			End If
		End Set
	End Property

	''' <summary>
	''' The images filed with this document, loaded on first read.
	''' </summary>
	<Browsable(False)> _
	Public ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments
		Get
			If _documents Is Nothing Then
				_documents = New cDocuments(Me._DB_, Me._GlobalClass)
				If Me.ID > 0 Then
					_documents.LoadBySourceTableIDSourceTableName(Me.ID, Me.GetTableName, piDocumentSequence)
				End If
				_documents.ParentItem = Me
				Me.InitChildClass(_documents)
			End If
			Return _documents
		End Get
	End Property

End Class
