' Builds a MustInherit collection of cProcessActionType rows for the process action type table,
' tied to a database and an optional global context. The LoadBy functions build a parameterized
' SELECT over the table's listed fields and hand it to Load, while the GetBy functions look up a
' single item by a column value through GetItemByFieldValue. GlobalClass and the stored database
' fall back to the shared instances unless the constructor was given different ones.
#Region " cProcessActionType "
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region " tblProcessActionType : FENRIZA.Court.Business.cBaseProcessActionTypes and cProcessActionType "
<Serializable(), _
  FENRIZATableInfo("tblProcessActionType", _
    "Stores types of Process Actions and information about them.", _
    FENRIZATableInfo.eClassType.DBClass, FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cProcessActionType", CollectionClassName:="cProcessActionTypes", _
    HasGlobalPointer:=True, IsAdminClass:=True, _
    IsSettingsClass:=False), _
 Description("Collection of cProcessActionType objects for tblProcessActionType Table - Stores types of Process Actions and information about them.")> _
Public MustInherit Class cBaseProcessActionTypes
    Inherits FENRIZABaseClassCollection(Of cProcessActionType)
    ''' <summary>
    ''' Stays Nothing unless the constructor got a global distinct from GlobalsShared, so Nothing
    ''' means "use the shared one".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A private global set by the constructor wins, and otherwise GlobalsShared is
            ' returned, so callers never have to check for Nothing themselves.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get

    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty; both cases give the
        ' same GlobalClass result.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after both the global and the database fields have been set.
        Init()
    End Sub
    ''' <summary>
    ''' With no database and no global, GlobalClass always returns GlobalsShared.
    ''' </summary>
    Public Sub New()

        ' This must be implemented when working with a Collection (no DB passed in)
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblProcessActionType", "", True, True, True, "tblProcessActionType", "ProcessActionTypeID"), _
     Description("Load a collection based on the PK_tblProcessActionType index on the ProcessActionTypeID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProcessActionTypeID(ByVal pProcessActionTypeID As Integer) As Integer
        ' The WITH (NOLOCK) hint lets SQL Server read rows locked by other transactions. The key
        ' goes in as the @ProcessActionTypeID parameter rather than into the SQL text.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ProcessActionTypeID = @ProcessActionTypeID"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@ProcessActionTypeID", pProcessActionTypeID))
        Dim iRet As Integer = Me.Load(cmd)
        ' The command is disposed only after Load has returned, and the function then returns
        ' Load's result unchanged.
        cmd.Dispose()
        Return iRet
    End Function

    <IndexInfoItem("IX_tblProcessActionType_ProcessActionTypeCode", "", False, False, False, "tblProcessActionType", "ProcessActionTypeCode"), _
     Description("Load a collection based on the IX_tblProcessActionType_ProcessActionTypeCode index on the ProcessActionTypeCode column"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProcessActionTypeCode(ByVal pProcessActionTypeCode As String) As Integer
        ' The code value is passed as a parameter, so quotes in it need no escaping. An empty
        ' string matches only rows whose code is empty.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ProcessActionTypeCode = @ProcessActionTypeCode"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@ProcessActionTypeCode", pProcessActionTypeCode))
        Dim iRet As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iRet
    End Function

    <IndexInfoItem("IX_tblProcessActionType_ProcessActionTypeKey", "", False, False, False, "tblProcessActionType", "ProcessActionTypeKey"), _
     Description("Load a collection based on the IX_tblProcessActionType_ProcessActionTypeKey index on the ProcessActionTypeKey column"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProcessActionTypeKey(ByVal pProcessActionTypeKey As String) As Integer
        ' This works the same way as the Code loader, but filters on ProcessActionTypeKey.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ProcessActionTypeKey = @ProcessActionTypeKey"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@ProcessActionTypeKey", pProcessActionTypeKey))
        Dim iRet As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iRet
    End Function


    <Description("Get an object in this collection based on the PK_tblProcessActionType index on the ProcessActionTypeID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByProcessActionTypeID(ByVal pProcessActionTypeID As Integer) As cProcessActionType
        ' Builds no SQL, passing the column name and value straight to GetItemByFieldValue. Load
        ' must fill the collection before any GetBy call can find an item.
        Return Me.GetItemByFieldValue("ProcessActionTypeID", pProcessActionTypeID)
    End Function

    <Description("Get an object in this collection based on the IX_tblProcessActionType_ProcessActionTypeCode index on the ProcessActionTypeCode column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByProcessActionTypeCode(ByVal pProcessActionTypeCode As String) As cProcessActionType
        Return Me.GetItemByFieldValue("ProcessActionTypeCode", pProcessActionTypeCode)
    End Function

    <Description("Get an object in this collection based on the IX_tblProcessActionType_ProcessActionTypeKey index on the ProcessActionTypeKey column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByProcessActionTypeKey(ByVal pProcessActionTypeKey As String) As cProcessActionType
        Return Me.GetItemByFieldValue("ProcessActionTypeKey", pProcessActionTypeKey)
    End Function



    ''' <summary>
    ''' The base class is disposed first, and then _GlobalClass is cleared, so any later GlobalClass
    ''' read falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
#End Region
#End Region
