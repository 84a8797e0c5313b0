Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.ObjectModel

'''-------------------------------------------------------------------
''' <summary>
''' Collection of cSequenceNumber objects for tblSequenceNumber Table - Keeps track of Sequenced Numbers that increase, ala Check Numbers, Receipt Numbers, etc.
''' </summary>
'''
''' <remarks>
''' </remarks>
'''-------------------------------------------------------------------
<Serializable()>
<SharedRemoting.Attributes.FENRIZATableInfo("tblSequenceNumber", "Keeps track of Sequenced Numbers that increase, ala Check Numbers, Receipt Numbers, etc.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSequenceNumber", CollectionClassName:="cSequenceNumbers", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<ComponentModel.Description("Collection of cSequenceNumber objects for tblSequenceNumber Table - Keeps track of Sequenced Numbers that increase, ala Check Numbers, Receipt Numbers, etc.")>
Public MustInherit Class cBaseSequenceNumbers
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cSequenceNumber)
#Region "Variables"
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Global object for this collection, or the shared global object when none was passed in
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An unset field falls back to the shared global, so callers never see Nothing
            ' here unless GlobalsShared itself is Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region "Base Object Overrides"

    ''' <summary>
    ''' Class Constructor that passes in associated dataobject when collection is 2tier (at Global Connections)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a global that differs from the shared one is kept; passing Nothing or
        ' GlobalsShared both leave the field empty, so GlobalClass resolves to GlobalsShared
        ' either way.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The base already received pDB; _DB_ is assigned only for a non-shared, non-Nothing
        ' database, so the shared database or no database leaves _DB_ untouched.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both fields are set, so anything Init reads from _GlobalClass or
        ' _DB_ already sees the passed-in values.
        Init()
    End Sub

    ''' <summary>
    ''' Class Constructor for no data object (3 tier or you need do some with no connections or custom connections)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New
        Init()
    End Sub

#End Region

#Region "Database Loads"
    ''' <summary>
    ''' Load from database based on CourtID (IX_tblSequenceNumber_CourtID)
    ''' </summary>
    ''' <param name="pCourtID"></param>
    ''' <returns>Returns the number of records loaded</returns>
    ''' <remarks>In a two-tier model it passes the command.  In a three-tier model it connects to the server to make the call</remarks>
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblSequenceNumber_CourtID", "", False, False, False, "tblSequenceNumber", "CourtID")>
    <ComponentModel.Description("Load a collection based on the IX_tblSequenceNumber_CourtID index on the CourtID column")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
        Dim lSQL As String
        ' WITH (NOLOCK) reads without taking shared locks, so loaded rows can include changes
        ' other transactions have not yet committed.
        lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim lCommand As DbCommand = _DB.GetCommand(lSQL)
        ' The court ID goes in as a parameter rather than being joined into the SQL text.
        lCommand.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        ' The count from Load is held in the function name so the command can still be
        ' disposed before returning.
        LoadByCourtID = Load(lCommand)
        lCommand.Dispose()
    End Function

    ''' <summary>
    ''' Load from database based on SequenceType (IX_tblSequenceNumber_SequenceType)
    ''' </summary>
    ''' <param name="pSequenceType"></param>
    ''' <returns>Returns the number of records loaded</returns>
    ''' <remarks>In a two-tier model it passes the command.  In a three-tier model it connects to the server to make the call</remarks>
    <SharedRemoting.Attributes.IndexInfoItem("IX_tblSequenceNumber_SequenceType", "", False, False, True, "tblSequenceNumber", "SequenceType")>
    <ComponentModel.Description("Load a collection based on the IX_tblSequenceNumber_SequenceType index on the SequenceType column")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadBySequenceType(ByVal pSequenceType As String) As Integer
        Dim lSQL As String
        ' An empty or Nothing sequence type is sent as the parameter value as is; rows match
        ' only as the database compares it.
        lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE SequenceType = @SequenceType"
        Dim lCommand As DbCommand = _DB.GetCommand(lSQL)
        lCommand.Parameters.Add(_DB.Param("@SequenceType", pSequenceType))
        LoadBySequenceType = Load(lCommand)
        lCommand.Dispose()
    End Function

    ''' <summary>
    ''' Load from database based on SequenceNumberID (PK_tblSequenceNumber)
    ''' </summary>
    ''' <param name="pSequenceNumberID"></param>
    ''' <returns>Returns the number of records loaded</returns>
    ''' <remarks>In a two-tier model it passes the command.  In a three-tier model it connects to the server to make the call</remarks>
    <SharedRemoting.Attributes.IndexInfoItem("PK_tblSequenceNumber", "", True, True, True, "tblSequenceNumber", "SequenceNumberID")>
    <ComponentModel.Description("Load a collection based on the PK_tblSequenceNumber index on the SequenceNumberID column (PRIMARY KEY)")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadBySequenceNumberID(ByVal pSequenceNumberID As Integer) As Integer
        Dim lSQL As String
        ' SequenceNumberID is the primary key, so this loads at most one row and returns 0 or
        ' 1.
        lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE SequenceNumberID = @SequenceNumberID"
        Dim lCommand As DbCommand = _DB.GetCommand(lSQL)
        lCommand.Parameters.Add(_DB.Param("@SequenceNumberID", pSequenceNumberID))
        LoadBySequenceNumberID = Load(lCommand)
        lCommand.Dispose()
    End Function

#End Region

#Region "Collection Get Class by Index Field(s)"
    ''' <summary>
    ''' Get a class from the collection based on the IX_tblSequenceNumber_CourtID index on the CourtID column
    ''' </summary>
    ''' <returns>Return the item in the collection meeting the criteria, otherwise nothing</returns>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblSequenceNumber_CourtID index on the CourtID column")>
    <ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByCourtID(ByVal pCourtID As Integer) As cSequenceNumber
        ' CourtID is not unique, so several loaded items can match; only the first in
        ' collection order is returned, and Nothing when none match.
        Return Me.Where(Function(x) x.CourtID = pCourtID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get a class from the collection based on the IX_tblSequenceNumber_SequenceType index on the SequenceType column
    ''' </summary>
    ''' <returns>Return the item in the collection meeting the criteria, otherwise nothing</returns>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblSequenceNumber_SequenceType index on the SequenceType column")>
    <ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetBySequenceType(ByVal pSequenceType As String) As cSequenceNumber
        ' The VB = operator on strings treats Nothing and "" as equal, so an empty search
        ' value also matches items whose SequenceType is Nothing.
        Return Me.Where(Function(x) x.SequenceType = pSequenceType).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get a class from the collection based on the PK_tblSequenceNumber index on the SequenceNumberID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Return the item in the collection meeting the criteria, otherwise nothing</returns>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblSequenceNumber index on the SequenceNumberID column (PRIMARY KEY)")>
    <ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetBySequenceNumberID(ByVal pSequenceNumberID As Integer) As cSequenceNumber
        ' Searches only items already in memory; an ID that was never loaded returns Nothing
        ' even if the row exists.
        Return Me.Where(Function(x) x.SequenceNumberID = pSequenceNumberID).FirstOrDefault
    End Function

#End Region

#Region "Dispose"


    ''' <summary>
    ''' Dispose of Object
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The override is cleared after the base dispose, so GlobalClass then returns
        ' GlobalsShared.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
