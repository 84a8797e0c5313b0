' Holds cAutoFeeField items for tblAutoFeeField, bound either to a caller-supplied cGlobal and
' database or to the shared ones in CourtDataLayer. The constructors keep only non-shared objects,
' and GlobalClass falls back to the shared global when none was kept. LoadByAutoFeeFieldID fills
' the collection from the database by primary key. GetByAutoFeeFieldID then searches only what is
' already loaded.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZABaseClass
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Core


<[Serializable](), FENRIZATableInfo("tblAutoFeeField", "Contains information related to auto generating fees.", FENRIZATableInfo.eClassType.dbTable, FENRIZATableInfo.eCollectionOrItem.dbCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoFeeField", CollectionClassName:="cAutoFeeFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cAutoFeeField objects for tblAutoFeeField Table - Contains information related to auto generating fees.")> _
Public MustInherit Class cBaseAutoFeeFields
    Inherits FENRIZABaseClassCollection(Of cAutoFeeField)

    '*****START OF USER AREA FOR ADDITIONAL PROPERTIES AND METHODS*****'
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Returns the kept global if there is one, otherwise CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared 'so it will get the default global object
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal) 'Used for collections NOT holding global shared object 
        MyBase.New(pDB)
        ' Passing Nothing or the shared global leaves _GlobalClass empty, so GlobalClass resolves
        ' to the shared object.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then 'coming into here with a non-global object assumes a non-global collection (like a psuedo table or some work table)
            _GlobalClass = pGlobal
        End If
        ' Only a database other than the shared one is stored in _DB_.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    Public Sub New() 'Used for collecitions holding global shared object
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblAutoFeeField", "", True, True, True, "tblAutoFeeField", "AutoFeeFieldID"), System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblAutoFeeField index on the AutoFeeFieldID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByAutoFeeFieldID(ByVal pAutoFeeFieldID As Int32) As Integer
        ' The column list and table name come from the collection itself, and the key is sent as a
        ' parameter. NOLOCK reads without waiting on locks, so uncommitted rows may be returned.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AutoFeeFieldID = @AutoFeeFieldID"
        Dim dbcmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        dbcmd.Parameters.Add(_DB.Param("@AutoFeeFieldID", pAutoFeeFieldID))
        ' The function returns whatever count Load reports for this command.
        LoadByAutoFeeFieldID = Load(dbcmd)
        dbcmd.Dispose()
    End Function

    <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblAutoFeeField index on the AutoFeeFieldID column (PRIMARY KEY)")> _
    Public Overridable Function GetByAutoFeeFieldID(ByVal pAutoFeeFieldID As Int32) As cAutoFeeField
        ' This searches memory only. For example, if LoadByAutoFeeFieldID(5) found no row, this
        ' returns Nothing for 5.
        Return (From c As cAutoFeeField In Me Where c.AutoFeeFieldID = pAutoFeeFieldID).FirstOrDefault
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base cleanup runs first, and then the kept global is dropped, so GlobalClass reverts
        ' to the shared object.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

    '*****END OF USER AREA FOR ADDITIONAL PROPERTIES AND METHODS*****'
End Class
