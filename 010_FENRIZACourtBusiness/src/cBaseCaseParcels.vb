' Abstract collection of case parcel items backed by the tblCaseParcel table. The constructor
' keeps a database and global context only when they differ from the shared defaults, then calls
' Init. LoadByCaseParcelID fills the collection from the database, while GetByCaseParcelID
' searches only the items already held. Optional parent case and county references are kept in
' fields that Dispose clears.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable()> _
<FENRIZATableInfo("tblCaseParcel", "Stores legal information for a property.", FENRIZATableInfo.eClassType.TableTypeClass, FENRIZATableInfo.eCollectionOrItem.CollectionType, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseParcel", CollectionClassName:="cCaseParcels", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseParcel objects for tblCaseParcel Table - Stores legal information for a property.")> _
Public MustInherit Class cBaseCaseParcels
    Inherits FENRIZABaseClassCollection(Of cCaseParcel)

#Region " Declarations & Properties"

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared whenever no instance-specific global was stored.
            Return If(_GlobalClass IsNot Nothing, _GlobalClass, GlobalsShared)
        End Get
    End Property

#End Region

#Region " New/Init/Dispose"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global is kept only if it is not Nothing and is not GlobalsShared itself. Passing
        ' either of those leaves _GlobalClass as Nothing, so GlobalClass resolves to the shared
        ' instance.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: _DB_ is assigned only for a non-null database
        ' that is not DataBaseShared.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments, neither _GlobalClass nor _DB_ is assigned, so GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' The base dispose runs first. Then the parent and global references are set to Nothing, not
    ''' disposed, so objects shared with other code stay usable.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _FKP_County = Nothing
        _GlobalClass = Nothing
    End Sub


#End Region

#Region " Public Standard Loads"

    <IndexInfoItem("PK_tblCaseParcel", "", True, True, True, "tblCaseParcel", "CaseParcelID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseParcel index on the CaseParcelID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseParcelID(ByVal pCaseParcelID As Int32) As Int32
        Dim dbCmd As DbCommand
        ' The column list and table name come from GetCSVListofDBFields and GetTableName. The ID
        ' goes in as the @CaseParcelID parameter rather than being concatenated. WITH (NOLOCK)
        ' reads without shared locks, so rows not yet committed may be returned.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE CaseParcelID = @CaseParcelID"
        dbCmd = _DB.GetCommand(sSQL)
        dbCmd.Parameters.Add(_DB.Param("@CaseParcelID", pCaseParcelID))
        ' Whatever Load returns becomes this function's result, and the command is disposed
        ' afterwards.
        LoadByCaseParcelID = Load(dbCmd)
        dbCmd.Dispose()
    End Function

#End Region

#Region " Public Get by PK (singular) "

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseParcel index on the CaseParcelID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseParcelID(ByVal pCaseParcelID As Int32) As cCaseParcel
        ' Nothing is queried here. After LoadByCaseParcelID(42), GetByCaseParcelID(42) returns
        ' that loaded item. If no item matches it returns Nothing, and if several match it returns
        ' the first.
        Return Me.Where(Function(x) x.CaseParcelID = pCaseParcelID).FirstOrDefault
    End Function

#End Region

#Region " Public Parent properties (singular) "

    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
        <ForeignKeyTable("tblCaseParcel", "CaseID", "tblCaseParcel", "CaseID", ParentLink:=True, CascadeSave:=True)> _
       <System.ComponentModel.Bindable(False)> _
       <System.ComponentModel.ListBindable(False)> _
       <System.ComponentModel.Browsable(False)> _
       <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing unless ParentCase is assigned, for example when the collection is loaded as a
    ''' child of a case.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing

    <System.ComponentModel.Description("Returns a Single cCounty Item from tblCounty (County Table, a list of all counties in the state.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseParcel", "CountyID", "tblCaseParcel", "CountyID", ParentLink:=True, CascadeSave:=True)> _
       <System.ComponentModel.Bindable(False)> _
       <System.ComponentModel.ListBindable(False)> _
       <System.ComponentModel.Browsable(False)> _
       <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCounty() As cCounty
        Get
            Return _FKP_County
        End Get
        Set(ByVal value As cCounty)
            _FKP_County = value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing unless ParentCounty is assigned; it is cleared again in Dispose.
    ''' </summary>
    Protected _FKP_County As cCounty = Nothing

#End Region

End Class
