' Holds and loads rows of the prosecutor final action table as a collection of
' cProsecutorFinalAction items. The constructors record a global object and database only when
' they differ from the shared ones, so other code falls back to the shared instances. The LoadBy
' methods build a parameterized SELECT, run it through the base Load and return its result. The
' GetBy methods search only items already in the collection, so a LoadBy call has to come first
' for them to find anything.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Collection of cProsecutorFinalAction objects for tblProsecutorFinalAction Table - Describes the final action of the prosecutor for Charges.  Which phase, dispositions, etc.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblProsecutorFinalAction", _
"Describes the final action of the prosecutor for Charges.  Which phase, dispositions, etc.", _
FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cProsecutorFinalAction", CollectionClassName:="cProsecutorFinalActions", _
HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cProsecutorFinalAction objects for tblProsecutorFinalAction Table - Describes the final action of the prosecutor for Charges.  Which phase, dispositions, etc.")> _
Public MustInherit Class cBaseProsecutorFinalActions
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cProsecutorFinalAction)

#Region "Properties"
    ''' <summary>
    ''' Stays Nothing when the constructor is given Nothing or the shared global instance, which
    ''' makes GlobalClass resolve to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is read on every call, so a Nothing field always tracks whatever
            ' GlobalsShared holds at that moment.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            End If
            Return _GlobalClass
        End Get
    End Property
#End Region ' Properties


#Region "New classes."
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-null instance other than the shared one is stored; passing GlobalsShared
        ' itself leaves the field Nothing and keeps the fallback.
        If Not pGlobal Is Nothing Then
            If Not pGlobal Is GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        ' The database override follows the same rule: _DB_ is set only for a non-null connection
        ' that is not DataBaseShared, and otherwise it is left as it was.
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then
                _DB_ = pDB
            End If
        End If

        ' Init runs after both overrides are stored, so it already sees them.
        Init
    End Sub

    ''' <summary>
    ''' Nothing is stored here, so GlobalClass returns GlobalsShared for collections built this way.
    ''' </summary>
    Public Sub New()
        MyBase.New()


        Init

    End Sub
#End Region ' New classes.


#Region "Index Based Paging Methods"

    ''' <summary>
    ''' Load a collection based on the PK_tblProsecutorFinalAction index on the ProsecutorFinalActionID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblProsecutorFinalAction", "", True, True, True, "tblProsecutorFinalAction", "ProsecutorFinalActionID"), _
    Description("Load a collection based on the PK_tblProsecutorFinalAction index on the ProsecutorFinalActionID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProsecutorFinalActionID(ByVal pProsecutorFinalActionID As Int32) As Integer

        ' The column list and table name come from the base class, and the key value goes in as a
        ' parameter rather than being concatenated into the SQL text.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE ProsecutorFinalActionID = @ProsecutorFinalActionID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@ProsecutorFinalActionID", pProsecutorFinalActionID))

        ' The value from Load is captured before the command is disposed and then returned
        ' unchanged.
        Dim iRetVal As Integer = Load(cmd)
        cmd.Dispose()

        Return iRetVal
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblProsecutorFinalAction_ProsecutorCode index on the ProsecutorCode column
    ''' </summary>
    <IndexInfoItem("IX_tblProsecutorFinalAction_ProsecutorCode", "", False, False, False, "tblProsecutorFinalAction", "ProsecutorCode"), _
    Description("Load a collection based on the IX_tblProsecutorFinalAction_ProsecutorCode index on the ProsecutorCode column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProsecutorCode(ByVal pProsecutorCode As String) As Integer

        ' Same pattern as the primary-key load, but filtered on ProsecutorCode, passed as a string
        ' parameter.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE ProsecutorCode = @ProsecutorCode"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@ProsecutorCode", pProsecutorCode))

        Dim iRetVal As Integer = Load(cmd)
        cmd.Dispose()

        Return iRetVal
    End Function

#End Region

#Region "findBy methods"



    ''' <summary>
    ''' Get an object in this collection based on the PK_tblProsecutorFinalAction index on the ProsecutorFinalActionID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblProsecutorFinalAction index on the ProsecutorFinalActionID column (PRIMARY KEY)"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByProsecutorFinalActionID(ByVal pProsecutorFinalActionID As Int32) As cProsecutorFinalAction

        ' Looks only at items already loaded into this collection and runs no query.
        Return GetItemByFieldValue("ProsecutorFinalActionID", pProsecutorFinalActionID)
    End Function


    ''' <summary>
    ''' Get an object in this collection based on the IX_tblProsecutorFinalAction_ProsecutorCode index on the ProsecutorCode column
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblProsecutorFinalAction_ProsecutorCode index on the ProsecutorCode column"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByProsecutorCode(ByVal pProsecutorCode As String) As cProsecutorFinalAction

        ' Matches on the ProsecutorCode field among loaded items only, so a code that was never
        ' loaded is not fetched from the database.
        Return GetItemByFieldValue("ProsecutorCode", pProsecutorCode)
    End Function

#End Region

#Region "Dispose"


    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        MyBase.Dispose(disposing)
        ' The global reference is cleared after base disposal, so a disposed collection falls back
        ' to GlobalsShared.
        _GlobalClass = Nothing

    End Sub
#End Region

End Class
