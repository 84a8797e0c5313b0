Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cStatuteFeeGroup objects for tblStatuteFeeGroup Table - FeeGroups available by StatuteID and disposition.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblStatuteFeeGroup", "FeeGroups available by StatuteID and disposition.", FENRIZATableInfo.eClassType.BusinessObject, FENRIZATableInfo.eCollectionOrItem.Collection _
                                , ExcludeAudit:=False, ExcludeModify:=False _
    , SingleClassName:="cStatuteFeeGroup", CollectionClassName:="cStatuteFeeGroups" _
    , HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cStatuteFeeGroup objects for tblStatuteFeeGroup Table - FeeGroups available by StatuteID and disposition.")> _
Public MustInherit Class cBaseStatuteFeeGroups
    Inherits FENRIZABaseClassCollection(Of cStatuteFeeGroup)

#Region "Property/Field Definitions"

#Region "Class Level Variables"
    ''' <summary>
    ''' Left Nothing unless the constructor receives a cGlobal other than the shared one.
    ''' GlobalClass then falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_Statute As cStatute = Nothing
#End Region

#Region "Common Properties"
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#End Region

#Region "Constructor(s)"
    ''' <summary>
    ''' Stores a database or globals only when it is neither Nothing nor the shared instance.
    ''' Init runs after both are assigned.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If 'else it's already set to the default shared one, or it's nothing, and should be set later
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub
#End Region

#Region "Properties"

#Region "Overridable Finders"

    ''' <summary>Load a collection based on the PK_tblStatuteFeeGroup index on the StatuteFeeGroupID column (PRIMARY KEY)</summary>
    ''' <param name="pStatuteFeeGroupID">key value to find by</param>
    <IndexInfoItem("PK_tblStatuteFeeGroup", "", True, True, True, "tblStatuteFeeGroup", "StatuteFeeGroupID"), _
    Description("Load a collection based on the PK_tblStatuteFeeGroup index on the StatuteFeeGroupID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStatuteFeeGroupID(ByVal pStatuteFeeGroupID As Integer) As Integer
        ' The table and column list come from class metadata, and only the key value is passed
        ' as a parameter. WITH (NOLOCK) means the read can return rows from uncommitted
        ' transactions. The return value is whatever Load reports for this command.
        Dim sCmdStr As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE " & "StatuteFeeGroupID" & " = @StatuteFeeGroupID"
        Dim cm As Common.DbCommand = _DB.GetCommand(sCmdStr)
        cm.Parameters.Add(_DB.Param("@StatuteFeeGroupID", pStatuteFeeGroupID))
        Dim i As Integer = Load(cm)
        cm.Dispose()
        Return i
    End Function

    ''' <summary>Load a collection based on the IX_tblStatuteFeeGroup_StatuteID index on the StatuteID column</summary>
    ''' <param name="pStatuteID">key value to find by</param>
    <IndexInfoItem("IX_tblStatuteFeeGroup_StatuteID", "", False, False, False, "tblStatuteFeeGroup", "StatuteID"), _
    Description("Load a collection based on the IX_tblStatuteFeeGroup_StatuteID index on the StatuteID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStatuteID(ByVal pStatuteID As Integer) As Integer
        ' The IndexInfoItem marks this index as not unique, so one StatuteID can load several
        ' fee group rows.
        Dim sCmdStr As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE " & "StatuteID" & " = @StatuteID"
        Dim cm As Common.DbCommand = _DB.GetCommand(sCmdStr)
        cm.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
        Dim i As Integer = Load(cm)
        cm.Dispose()
        Return i
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblStatuteFeeGroup index on the StatuteFeeGroupID column (PRIMARY KEY)</summary>
    ''' <param name="pStatuteFeeGroupID">Find with this key value</param>
    ''' <returns>The FENRIZA object filled as appropriate</returns>
    <Description("Get an object in this collection based on the PK_tblStatuteFeeGroup index on the StatuteFeeGroupID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteFeeGroupID(ByVal pStatuteFeeGroupID As Integer) As cStatuteFeeGroup
        ' Throws InvalidCastException if the item found is not a cStatuteFeeGroup.
        Return CType(GetItemByFieldValue("StatuteFeeGroupID", pStatuteFeeGroupID), cStatuteFeeGroup)
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblStatuteFeeGroup_StatuteID index on the StatuteID column</summary>
    ''' <param name="pStatuteID">Find with this key value</param>
    ''' <returns>The FENRIZA object filled as appropriate</returns>
    <Description("Get an object in this collection based on the IX_tblStatuteFeeGroup_StatuteID index on the StatuteID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteID(ByVal pStatuteID As Integer) As cStatuteFeeGroup
        ' Several loaded items can share a StatuteID, but this returns a single item.
        Return CType(GetItemByFieldValue("StatuteID", pStatuteID), cStatuteFeeGroup)
    End Function

#End Region

#Region "Overridable Parent Collection"

    <Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblStatuteFeeGroup", "StatuteID", "tblStatuteFeeGroup", "StatuteID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentStatute() As cStatute
        Get
            Return _FKP_Statute
        End Get
        Set(ByVal Value As cStatute)
            ' Stores the reference as given, with no check that its StatuteID matches the
            ' loaded rows.
            _FKP_Statute = Value
        End Set
    End Property

#End Region

#End Region 'Properties

    ''' <summary>
    ''' The base class is disposed first, then the parent statute and per-instance globals are
    ''' dropped, so neither is kept alive by this collection.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Statute = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
