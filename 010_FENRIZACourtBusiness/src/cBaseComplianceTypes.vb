' Abstract base collection of cComplianceType items for the tblComplianceType table. The
' constructor stores a global object and a database only when they differ from the shared ones,
' and then calls Init. LoadByComplianceTypeID fills the collection from the database through the
' base Load method. GetByComplianceTypeID searches only the items already loaded in memory.
' Dispose runs base disposal and then clears the stored global.
Option Explicit On
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


<Serializable()> _
<FENRIZATableInfo("tblComplianceType", "Contains information for compliances in the benchmark system.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cComplianceType", CollectionClassName:="cComplianceTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cComplianceType objects for tblComplianceType Table - Contains information for compliances in the benchmark system.")> _
Public MustInherit Class cBaseComplianceTypes
    Inherits Global.FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cComplianceType)

#Region "Fenriza Code Global Class"
    ''' <summary>
    ''' Stays Nothing when no global or the shared one is given, so GlobalClass falls back to
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region


#Region "Fenriza Code New & Init Code "
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing Then
            ' Passing GlobalsShared leaves _GlobalClass Nothing, so both paths reach the same
            ' object through GlobalClass.
            If Not pGlobal Is GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' pDB is copied into _DB_ only when it is neither Nothing nor DataBaseShared; MyBase.New
        ' has already received it either way.
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then
                Me._DB_ = pDB
            End If
        End If
        ' Init runs last, after both references have been decided.
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub

#End Region

#Region "Load By Index Methods "

    <Description("Load a collection based on the PK_tblComplianceType index on the ComplianceTypeID column (PRIMARY KEY)")> _
    <IndexInfoItem("PK_tblComplianceType", "", True, True, True, "tblComplianceType", "ComplianceTypeID")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Overloads Function LoadByComplianceTypeID(ByVal pComplianceTypeID As Integer) As Integer
        'Build the SQL string
        Dim sSql As String

        ' The ID is bound as the @ComplianceTypeID parameter rather than joined into the SQL text;
        ' the column list comes from GetCSVListofDBFields.
        sSql = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ComplianceTypeID = @ComplianceTypeID"

        ' The function returns whatever Load returns, and the command is disposed only after Load
        ' finishes with it.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)

        'Add the Params
        cmd.Parameters.Add(_DB.Param("@ComplianceTypeID", pComplianceTypeID))

        'Call our Load method that takes a command object
        LoadByComplianceTypeID = Me.Load(cmd)

        'Clean up command object
        cmd.Dispose()

    End Function
#End Region
#Region "Get By PK methods "

    <Description("Get an object in this collection based on the PK_tblComplianceType index on the ComplianceTypeID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByComplianceTypeID(ByVal pComplianceTypeID As Integer) As cComplianceType
        ' Nothing is returned when no loaded item matches; with duplicate IDs, the first one in
        ' collection order wins.
        Return Me.Where(Function(x) x.ComplianceTypeID = pComplianceTypeID).FirstOrDefault
    End Function

#End Region

#Region "FENRIZA Code Dispose Methods "

    ''' <summary>
    ''' Remove references to this object.  Please do this function so 
    ''' we can manage the clean up of the garbage collector easier.
    ''' </summary>
    ''' <param name="disposing">Is the object disposing?</param>
    ''' <remarks>FENRIZA Custom Implementation</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposes first, then the reference to the global is dropped.
        MyBase.Dispose(disposing)
        '//Remove Your Global Class
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
