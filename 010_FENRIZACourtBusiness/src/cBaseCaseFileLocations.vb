' A typed collection of case file location records that loads rows from the case file location
' table by primary key and looks up items by that key. Each instance may keep its own global
' object and database, falling back to the shared ones when none or the shared ones are given.
' Both constructors finish by calling Init, and disposal drops the instance's global reference.
Imports System.ComponentModel
Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>Collection of cCaseFileLocation objects for tblCaseFileLocation Table - Table contains all of the locations that a physical case file may exist or be moved to.</summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseFileLocation", "Table contains all of the locations that a physical case file may exist or be moved to.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFileLocation", CollectionClassName:="cCaseFileLocations", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseFileLocation objects for tblCaseFileLocation Table - Table contains all of the locations that a physical case file may exist or be moved to.")> _
Public MustInherit Class cBaseCaseFileLocations
    Inherits FENRIZABaseClassCollection(Of cCaseFileLocation)

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' When no instance-specific global was stored, the shared global is returned. This
            ' covers both the parameterless constructor and a constructor call given GlobalsShared
            ' itself.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-null global other than GlobalsShared is kept. Passing GlobalsShared leaves
        ' the field Nothing, so the property keeps tracking the shared object.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: _DB_ is set only for a non-null database other
        ' than DataBaseShared.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblCaseFileLocation", "", True, True, True, "tblCaseFileLocation", "CaseFileLocationID")> _
    <Description("Load a collection based on the PK_tblCaseFileLocation index on the CaseFileLocationID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseFileLocationID(ByVal pCaseFileLocationID As Integer) As Integer
        ' The column list and table name come from the base class, and the ID is bound as a
        ' parameter rather than concatenated into the SQL.
        Dim ksSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFileLocationID = @CaseFileLocationID"
        Dim lDB As DbCommand = _DB.GetCommand(ksSQL)
        lDB.Parameters.Add(_DB.Param("@CaseFileLocationID", pCaseFileLocationID))
        Dim lRetVal As Integer = Load(lDB)
        ' The command is disposed after Load runs and before its result is returned.
        lDB.Dispose()
        Return lRetVal
    End Function

    <Description("Get an object in this collection based on the PK_tblCaseFileLocation index on the CaseFileLocationID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseFileLocationID(ByVal pCaseFileLocationID As Integer) As cCaseFileLocation
        Return GetItemByFieldValue("CaseFileLocationID", pCaseFileLocationID)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The field is cleared after base disposal, so GlobalClass falls back to GlobalsShared
        ' from then on.
        _GlobalClass = Nothing
    End Sub

End Class
