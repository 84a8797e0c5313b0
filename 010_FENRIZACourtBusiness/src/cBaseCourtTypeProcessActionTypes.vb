' Holds a collection of rows from tblCourtTypeProcessActionType, the table linking court types to
' process action types. The constructors first settle which database and global object an instance
' uses, falling back to the shared ones, and then call Init. Each LoadBy function builds a
' parameterized SELECT on one index's columns and passes the command to the inherited Load,
' returning Load's result. The GetBy functions instead search the items already in memory. Dispose
' releases the base resources and then drops the private global reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Serializable()> _
<FENRIZATableInfo("tblCourtTypeProcessActionType", "Table containg information that relates tblCourtType to tblProcessActionType", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Normal, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeProcessActionType", CollectionClassName:="cCourtTypeProcessActionTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCourtTypeProcessActionType objects for tblCourtTypeProcessActionType Table - Table containg information that relates tblCourtType to tblProcessActionType")> _
Public MustInherit Class cBaseCourtTypeProcessActionTypes
    Inherits FENRIZABaseClassCollection(Of cCourtTypeProcessActionType)

#Region " Default Class Code "

    ' ReSharper disable InconsistentNaming
    Protected _GlobalClass As cGlobal

    ''' <summary>
    ''' Returns the instance's own global when one was stored, otherwise GlobalsShared. The
    ''' constructor never stores the shared object, so a Nothing field simply means "use the shared
    ''' one".
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' The field is cleared first so that a Nothing or shared pGlobal leaves it Nothing, which
        ' GlobalClass reads as a fallback to GlobalsShared.
        _GlobalClass = Nothing

        If pGlobal IsNot Nothing Then
            If pGlobal IsNot GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        ' _DB_ is assigned only for a database that is neither Nothing nor DataBaseShared. In
        ' those two cases it keeps whatever the base constructor left.
        If pDB IsNot DataBaseShared Then
            If pDB IsNot Nothing Then
                _DB_ = pDB
            End If
        End If

        ' Init is called only after both the global and the database choices are settled.
        Init()
    End Sub
    ' ReSharper restore InconsistentNaming

#End Region

    ''' <summary>
    ''' No instance global is stored, so GlobalClass always yields GlobalsShared, and the database
    ''' choice is left to the base constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        _GlobalClass = Nothing

        Init()
    End Sub

#Region " IndexBasedLoad routines "

    '****************************************************************************************
    'routines to load by indexed fields
    '****************************************************************************************
    <System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypeProcessActionType_CourtTypeID index on the CourtTypeID column")>
    <IndexInfoItem("IX_tblCourtTypeProcessActionType_CourtTypeID", "", False, False, False, "tblCourtTypeProcessActionType", "CourtTypeID")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCourtTypeID(pCourtTypeID As Integer) As Integer
        ' The column list and table name come from the base class. WITH (NOLOCK) reads without
        ' taking shared locks, so uncommitted rows can appear in the result. The key is sent as a
        ' parameter, so pCourtTypeID never becomes part of the SQL text.
        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " _
                & "WHERE CourtTypeID = @CourtTypeID"
        Dim vCmd = _DB.GetCommand(vSQL)
        vCmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))

        ' Load's return value is handed back unchanged, and the command is disposed once Load has
        ' finished with it.
        Dim vRtn = Load(vCmd)
        vCmd.Dispose()
        Return vRtn
    End Function

    <System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypeProcessActionType_CourtTypeID_ProcessActionTypeID index on the CourtTypeID,ProcessActionTypeID columns")>
    <IndexInfoItem("IX_tblCourtTypeProcessActionType_CourtTypeID_ProcessActionTypeID", "", False, False, False, "tblCourtTypeProcessActionType", "CourtTypeID,ProcessActionTypeID")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCourtTypeIDProcessActionTypeID(pCourtTypeID As Integer, pProcessActionTypeID As Integer) As Integer
        ' Both columns must match. For example, CourtTypeID 3 with ProcessActionTypeID 7 selects
        ' only rows pairing exactly those two values.
        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " _
                & "WHERE CourtTypeID = @CourtTypeID AND ProcessActionTypeID = @ProcessActionTypeID"
        Dim vCmd = _DB.GetCommand(vSQL)
        vCmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        vCmd.Parameters.Add(_DB.Param("@ProcessActionTypeID", pProcessActionTypeID))

        Dim vRtn = Load(vCmd)
        vCmd.Dispose()
        Return vRtn
    End Function

    <System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypeProcessActionType_ProcessActionTypeID index on the ProcessActionTypeID column")>
    <IndexInfoItem("IX_tblCourtTypeProcessActionType_ProcessActionTypeID", "", False, False, False, "tblCourtTypeProcessActionType", "ProcessActionTypeID")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByProcessActionTypeID(pProcessActionTypeID As Integer) As Integer
        ' Same pattern as the court-type load, filtering on the process action type column alone.
        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " _
                & "WHERE ProcessActionTypeID = @ProcessActionTypeID"
        Dim vCmd = _DB.GetCommand(vSQL)
        vCmd.Parameters.Add(_DB.Param("@ProcessActionTypeID", pProcessActionTypeID))

        Dim vRtn = Load(vCmd)
        vCmd.Dispose()
        Return vRtn
    End Function

    <System.ComponentModel.Description("Load a collection based on the PK_tblCourtTypeProcessActionType index on the CourtTypeProcessActionTypeID column (PRIMARY KEY)")>
    <IndexInfoItem("PK_tblCourtTypeProcessActionType", "", True, True, True, "tblCourtTypeProcessActionType", "CourtTypeProcessActionTypeID")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCourtTypeProcessActionTypeID(pCourtTypeProcessActionTypeID As Integer) As Integer
        ' Filters on the primary key, so at most one row can match.
        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " _
                & "WHERE CourtTypeProcessActionTypeID = @CourtTypeProcessActionTypeID"
        Dim vCmd = _DB.GetCommand(vSQL)
        vCmd.Parameters.Add(_DB.Param("@CourtTypeProcessActionTypeID", pCourtTypeProcessActionTypeID))

        Dim vRtn = Load(vCmd)
        vCmd.Dispose()
        Return vRtn
    End Function

#End Region
    '****************************************************************************************
    'routines to get specific indexed items in this collection
    '****************************************************************************************

#Region " IndexBasedGet routines "

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeProcessActionType_CourtTypeID index on the CourtTypeID column")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByCourtTypeID(pCourtTypeID As Integer) As cCourtTypeProcessActionType
        ' Searches only the items already loaded and runs no query. If several items share the
        ' court type, the first in collection order is returned; if none does, the result is
        ' Nothing.
        Return (From x In Me Where x.CourtTypeID = pCourtTypeID).FirstOrDefault
    End Function


    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeProcessActionType_CourtTypeID_ProcessActionTypeID index on the CourtTypeID,ProcessActionTypeID columns")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByCourtTypeIDProcessActionTypeID(pCourtTypeID As Integer, pProcessActionTypeID As Integer) As cCourtTypeProcessActionType
        ' Both conditions must hold. AndAlso skips the second test for items whose court type
        ' already differs.
        Return (From x In Me Where x.CourtTypeID = pCourtTypeID _
            AndAlso x.ProcessActionTypeID = pProcessActionTypeID).FirstOrDefault
    End Function


    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeProcessActionType_ProcessActionTypeID index on the ProcessActionTypeID column")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByProcessActionTypeID(pProcessActionTypeID As Integer) As cCourtTypeProcessActionType
        ' Returns the first loaded item with this process action type, or Nothing when there is
        ' none.
        Return (From x In Me Where x.ProcessActionTypeID = pProcessActionTypeID).FirstOrDefault
    End Function


    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCourtTypeProcessActionType index on the CourtTypeProcessActionTypeID column (PRIMARY KEY)")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByCourtTypeProcessActionTypeID(pCourtTypeProcessActionTypeID As Integer) As cCourtTypeProcessActionType
        ' Looks up by primary key among loaded items only, so a row that was never loaded gives
        ' Nothing even if it exists in the table.
        Return (From x In Me Where x.CourtTypeProcessActionTypeID = pCourtTypeProcessActionTypeID).FirstOrDefault
    End Function


#End Region

    ''' <summary>
    ''' The base is disposed first, and then the field is cleared, after which GlobalClass falls
    ''' back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
