' Defines the base collection of cBatch records for tblBatch, which loads rows from the database
' and looks up loaded batches by column value. Each LoadBy method builds a SELECT over the
' collection's own field list and table name, filtered on one indexed column and bound as a
' parameter, then passes the command to the inherited Load. The matching GetBy methods only search
' items already held in the collection, so a LoadBy call has to come first for them to find
' anything. A non-shared global or database passed to the constructor overrides the shared
' defaults for this instance.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Xml.Serialization

<FENRIZATableInfo("tblBatch", "Holds Information related to Citation Batches.", FENRIZATableInfo.eClassType.BaseCollection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBatch", CollectionClassName:="cBatchs", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cBatch objects for tblBatch Table - Holds Information related to Citation Batches."), _
Serializable()> _
Public MustInherit Class cBaseBatchs
    Inherits FENRIZABaseClassCollection(Of cBatch)


#Region "Private Properties"
	''' <summary>
	''' Holds a global context only when the caller supplied one different from GlobalsShared;
	''' otherwise it stays Nothing and the shared instance is used.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Getter/Setters"
    ''' <summary>
    ''' Falls back to GlobalsShared whenever no instance-specific global was kept, so callers always
    ''' get a usable context without checking for Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
			If Not IsNothing(_GlobalClass) Then
				Return _GlobalClass
			End If
            Return GlobalsShared
        End Get
    End Property
#End Region

#Region "Constructor"
	''' <summary>
	''' Lets a collection work against a database and global context other than the shared ones;
	''' passing Nothing or the shared objects leaves the shared defaults in effect.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The identity check keeps _GlobalClass empty when the shared global is passed, so
		' GlobalClass continues to follow GlobalsShared.
		If Not IsNothing(pGlobal) Then
			If pGlobal IsNot GlobalsShared Then
				_GlobalClass = pGlobal
			End If
		End If
        ' _DB_ is replaced only for a non-null database that is not DataBaseShared, mirroring the
        ' rule for the global context above.
        If pDB IsNot DataBaseShared AndAlso Not IsNothing(pDB) Then _DB_ = pDB
		' Init runs after the database and global overrides are in place, so anything it does
		' already sees them.
		Init()
	End Sub

    ''' <summary>
    ''' Builds the collection on the base class defaults, with no database or global overrides.
    ''' </summary>
    Public Sub New()
		MyBase.New()
		Init()
	End Sub

#End Region

#Region "Index based Load/GetBy Procedures"

    <IndexInfoItem("PK_tblBatch", "", True, True, True, "tblBatch", "BatchID"), _
    Description("Load a collection based on the PK_tblBatch index on the BatchID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBatchID(ByVal pBatchID As Global.System.Int32) As Integer
        ' The NOLOCK hint reads without taking shared locks, so rows still being written by other
        ' transactions can be returned.
        Dim lSQL As String = "SELECT " & _
            Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
            "WHERE BatchID = @BatchID"
        Dim cm As DbCommand = _DB.GetCommand(lSQL)

        cm.Parameters.Add(_DB.Param("@BatchID", pBatchID))

        ' Returns whatever Load reports for the command; the command is disposed afterwards on
        ' this normal path.
        Dim lReturn As Integer = Me.Load(cm)
        cm.Dispose()
        Return lReturn
    End Function

    <IndexInfoItem("IX_tblBatch_CheckOutDate", "", False, False, False, "tblBatch", "CheckOutDate"), _
    Description("Load a collection based on the IX_tblBatch_CheckOutDate index on the CheckOutDate column"), CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCheckOutDate(ByVal pCheckOutDate As Global.System.DateTime) As Integer
        ' An exact DateTime equality match, so only rows whose stored CheckOutDate equals
        ' pCheckOutDate to the stored precision are loaded, not the whole day.
        Dim lSQL As String = "SELECT " & _
            Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
            "WHERE CheckOutDate = @CheckOutDate"
        Dim cm As DbCommand = _DB.GetCommand(lSQL)

        cm.Parameters.Add(_DB.Param("@CheckOutDate", pCheckOutDate))

        Dim lReturn As Integer = Me.Load(cm)
        cm.Dispose()
        Return lReturn
    End Function

    <IndexInfoItem("IX_tblBatch_CreateDate", "", False, False, False, "tblBatch", "CreateDate"), _
    Description("Load a collection based on the IX_tblBatch_CreateDate index on the CreateDate column"), CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCreateDate(ByVal pCreateDate As Global.System.DateTime) As Integer
        Dim lSQL As String = "SELECT " & _
            Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
            "WHERE CreateDate = @CreateDate"
        Dim cm As DbCommand = _DB.GetCommand(lSQL)

        cm.Parameters.Add(_DB.Param("@CreateDate", pCreateDate))

        Dim lReturn As Integer = Me.Load(cm)
        cm.Dispose()
        Return lReturn
    End Function

    <IndexInfoItem("IX_tblBatch_Agency", "", False, False, False, "tblBatch", "Agency"), _
    Description("Load a collection based on the IX_tblBatch_Agency index on the Agency column"), CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAgency(ByVal pAgency As Global.System.String) As Integer
        Dim lSQL As String = "SELECT " & _
            Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
            "WHERE Agency = @Agency"
        Dim cm As DbCommand = _DB.GetCommand(lSQL)

        cm.Parameters.Add(_DB.Param("@Agency", pAgency))

        Dim lReturn As Integer = Me.Load(cm)
        cm.Dispose()
        Return lReturn
    End Function


    ''' <summary>
    ''' No database query is run here; the search covers only batches already loaded into this
    ''' collection.
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblBatch index on the BatchID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByBatchID(ByVal pBatchID As Global.System.Int32) As cBatch
        Return Me.GetItemByFieldValue("BatchID", pBatchID)
    End Function

    ''' <summary>
    ''' CheckOutDate is not a unique index, so several loaded items may match while only one cBatch
    ''' comes back, chosen by GetItemByFieldValue.
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblBatch_CheckOutDate index on the CheckOutDate column"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCheckOutDate(ByVal pCheckOutDate As Global.System.DateTime) As cBatch
        Return Me.GetItemByFieldValue("CheckOutDate", pCheckOutDate)
    End Function

    <Description("Get an object in this collection based on the IX_tblBatch_CreateDate index on the CreateDate column"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCreateDate(ByVal pCreateDate As Global.System.DateTime) As cBatch
        Return Me.GetItemByFieldValue("CreateDate", pCreateDate)
    End Function

    <Description("Get an object in this collection based on the IX_tblBatch_Agency index on the Agency column"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByAgency(ByVal pAgency As Global.System.String) As cBatch
        Return Me.GetItemByFieldValue("Agency", pAgency)
    End Function
#End Region

#Region "Cleanup"
    ''' <summary>
    ''' The base collection is disposed first, and then the instance global is dropped so that
    ''' GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)

		_GlobalClass = Nothing
    End Sub
#End Region

End Class
