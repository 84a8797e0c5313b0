Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<FENRIZATableInfo("tblCaseFeeInterestAccrual", "Stores the accruals of interest for a source of interest on a case fee. ", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterestAccrual", CollectionClassName:="cCaseFeeInterestAccruals", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Serializable()> _
<ComponentModel.Description("Collection of cCaseFeeInterestAccrual objects for tblCaseFeeInterestAccrual Table - Stores the accruals of interest for a source of interest on a case fee. ")> _
Public MustInherit Class cBaseCaseFeeInterestAccruals
    Inherits FENRIZABaseClassCollection(Of cCaseFeeInterestAccrual)


    ''' <summary>
    ''' Access to the Global Class, public so that it can be set if the DB is set after class creation (not preferred)
    ''' </summary>
    Protected _GlobalClass As cGlobal

#Region "Foreign Key Parent Properites and SubCollection Functions (FKP_)"

    '** These variables are only set when the class is loaded as part of a parent collection
    ' ReSharper disable once InconsistentNaming
    Protected _FKP_CaseFeeInterest As cCaseFeeInterest

#End Region

    ''' <summary>
    ''' Access to the Global Class, public so that it can be set if the DB is set after class creation (not preferred)
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' With no specific global set, GlobalsShared is read on every call, so a later
            ' change to the shared global is picked up.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property


#Region "Constructor and Loaders"

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        _GlobalClass = Nothing

        _FKP_CaseFeeInterest = Nothing

        ' The shared global is never stored. Leaving the field as Nothing keeps the class
        ' following GlobalsShared through the property fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is set only for a database other than the shared one; a Nothing or shared
        ' database is left to the base constructor.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last, after the global, database and parent fields are set.
        Init()
    End Sub


    ''' <summary>
    ''' Nothing is set for the database here, so the base class default applies.
    ''' </summary>
    Public Sub New()
        _GlobalClass = Nothing

        _FKP_CaseFeeInterest = Nothing

        Init()
    End Sub

#End Region

#Region "New By Index/Get By Index Functions"

#Region "Index PK_tblCaseFeeInterestAccrual, Columns: CaseFeeInterestAccrualID"

    ''' <summary>
    ''' Load a collection based on the PK_tblCaseFeeInterestAccrual index on the CaseFeeInterestAccrualID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Number of Items Loaded</returns>
    ''' <remarks>Index is Unique and IS PRIMARY KEY, This is likely a singleton result if PK!</remarks>
    <IndexInfoItem("PK_tblCaseFeeInterestAccrual", "", True, True, True, "tblCaseFeeInterestAccrual", "CaseFeeInterestAccrualID")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    <ComponentModel.Description("Load a collection based on the PK_tblCaseFeeInterestAccrual index on the CaseFeeInterestAccrualID column (PRIMARY KEY)")>
    Public Overridable Function LoadByCaseFeeInterestAccrualID(pCaseFeeInterestAccrualID As Integer) As Integer


        ' WITH (NOLOCK) lets the read see rows from uncommitted transactions. Only the ID is
        ' passed as a parameter; the field list and table name come from the class.
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeInterestAccrualID = @CaseFeeInterestAccrualID"
        Dim lCmd As DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@CaseFeeInterestAccrualID", pCaseFeeInterestAccrualID))
        Dim lCount As Integer = Load(lCmd)
        lCmd.Dispose()
        Return lCount

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseFeeInterestAccrual index on the CaseFeeInterestAccrualID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>cCaseFeeInterestAccrual or Nothing if not found</returns>
    ''' <remarks>Index is Unique and IS PRIMARY KEY, This is likely a singleton result if PK!</remarks>
    <ComponentModel.Category("IndexBasedGetBy")> _
    <ComponentModel.Description("Get an object in this collection based on the PK_tblCaseFeeInterestAccrual index on the CaseFeeInterestAccrualID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCaseFeeInterestAccrualID(pCaseFeeInterestAccrualID As Integer) As cCaseFeeInterestAccrual

        ' Searches only the items already loaded and never queries the database. Call
        ' LoadByCaseFeeInterestAccrualID first or this returns Nothing.
        Return GetItemByFieldValue("CaseFeeInterestAccrualID", pCaseFeeInterestAccrualID)

    End Function

#End Region

#Region "Index IX_tblCaseFeeInterestAccrual_StartDate, Columns: StartDate,EndDate"

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFeeInterestAccrual_StartDate index on the StartDate,EndDate columns
    ''' </summary>
    ''' <returns>Number of Items Loaded</returns>
    <IndexInfoItem("IX_tblCaseFeeInterestAccrual_StartDate", "", False, False, False, "tblCaseFeeInterestAccrual", "StartDate,EndDate")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    <ComponentModel.Description("Load a collection based on the IX_tblCaseFeeInterestAccrual_StartDate index on the StartDate,EndDate columns")>
    Public Overridable Function LoadByStartDateEndDate(pStartDate As Date, pEndDate As Date) As Integer


        ' Both dates must equal the stored values exactly, time part included; this is not a
        ' range query. For example, StartDate 1 Jan with EndDate 31 Jan will not load a row
        ' stored as 1 Jan to 30 Jan.
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StartDate = @StartDate AND EndDate = @EndDate"
        Dim lCmd As DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@StartDate", pStartDate))
        lCmd.Parameters.Add(_DB.Param("@EndDate", pEndDate))
        Dim lCount As Integer = Load(lCmd)
        lCmd.Dispose()
        Return lCount

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseFeeInterestAccrual_StartDate index on the StartDate,EndDate columns
    ''' </summary>
    ''' <returns>cCaseFeeInterestAccrual or Nothing if not found</returns>
    <ComponentModel.Category("IndexBasedGetBy")> _
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseFeeInterestAccrual_StartDate index on the StartDate,EndDate columns")> _
    Public Overridable Function GetByStartDateEndDate(pStartDate As Date, pEndDate As Date) As cCaseFeeInterestAccrual

        ' Under 25 loaded items a plain loop is used; larger lists go to
        ' GetItemByFieldsValues. Either way only the loaded list is searched and the first
        ' match is returned, since the StartDate,EndDate index is not unique.
        If Count < 25 Then
            'If we don't have very many records we can just loop through them
            For Each lItem As cCaseFeeInterestAccrual In Me
                ' Date equality compares the full value, so a time part on either side stops a
                ' match.
                If lItem.StartDate = pStartDate AndAlso _
                             lItem.EndDate = pEndDate Then
                    Return lItem
                End If
            Next
        Else
            Dim lFields() As String = {"StartDate", "EndDate"}
            Dim lValues() As Object = {pStartDate, pEndDate}
            Return GetItemByFieldsValues(lFields, lValues)
        End If

        Return Nothing

    End Function

#End Region

#Region "Index IX_tblCaseFeeInterestAccrual_CaseFeeInterestID, Columns: CaseFeeInterestID"

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFeeInterestAccrual_CaseFeeInterestID index on the CaseFeeInterestID column
    ''' </summary>
    ''' <returns>Number of Items Loaded</returns>
    <IndexInfoItem("IX_tblCaseFeeInterestAccrual_CaseFeeInterestID", "", False, False, False, "tblCaseFeeInterestAccrual", "CaseFeeInterestID")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    <ComponentModel.Description("Load a collection based on the IX_tblCaseFeeInterestAccrual_CaseFeeInterestID index on the CaseFeeInterestID column")>
    Public Overridable Function LoadByCaseFeeInterestID(pCaseFeeInterestID As Integer) As Integer


        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeInterestID = @CaseFeeInterestID"
        Dim lCmd As DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@CaseFeeInterestID", pCaseFeeInterestID))
        Dim lCount As Integer = Load(lCmd)
        lCmd.Dispose()
        Return lCount

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseFeeInterestAccrual_CaseFeeInterestID index on the CaseFeeInterestID column
    ''' </summary>
    ''' <returns>cCaseFeeInterestAccrual or Nothing if not found</returns>
    <ComponentModel.Category("IndexBasedGetBy")> _
    <ComponentModel.Description("Get an object in this collection based on the IX_tblCaseFeeInterestAccrual_CaseFeeInterestID index on the CaseFeeInterestID column")> _
    Public Overridable Function GetByCaseFeeInterestID(pCaseFeeInterestID As Integer) As cCaseFeeInterestAccrual

        ' CaseFeeInterestID is not unique here, so when several accruals share one interest
        ' source only one of them is returned. Loop over the collection to get all of them.
        Return GetItemByFieldValue("CaseFeeInterestID", pCaseFeeInterestID)

    End Function

#End Region

#End Region

#Region "Foreign Key Parent Properites and SubCollection Functions (FKP_)"

    '** These variables are only set when the class is loaded as part of a parent collection


    ''' <summary>
    ''' Sets or returns the cCaseFeeInterest object that is the parent of one or many cCaseFeeInterestAccrual objects in this collection
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Category("ForeignKeyParent")> _
    <ComponentModel.Description("Returns a Single cCaseFeeInterest Item from tblCaseFeeInterest (Stores information about sources of interest for a casefee.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseFeeInterestAccrual", "CaseFeeInterestID", "tblCaseFeeInterestAccrual", "CaseFeeInterestID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCaseFeeInterest As cCaseFeeInterest
        Get
            ' Stays Nothing unless this collection was loaded as a child of a
            ' cCaseFeeInterest.
            Return _FKP_CaseFeeInterest
        End Get
        Set(pCaseFeeInterestItem As cCaseFeeInterest)
            ' No check is made; Nothing is accepted and unlinks the parent.
            _FKP_CaseFeeInterest = pCaseFeeInterestItem
        End Set
    End Property

#End Region

#Region "Dispose"


    ''' <summary>
    ''' Standard Dispose Functionality
    ''' </summary>
    ''' <param name="disposing"></param>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first, then the parent and global references are cleared
        ' so the collection no longer holds them.
        MyBase.Dispose(disposing)

        _FKP_CaseFeeInterest = Nothing

        _GlobalClass = Nothing

    End Sub


#End Region
End Class
