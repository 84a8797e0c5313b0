' Base collection for motion-by table rows, with loaders that fill it from the database and
' getters that search rows already loaded. The constructor stores a database or global object only
' when it differs from the shared one, so GlobalClass falls back to GlobalsShared when nothing was
' stored. Each loader builds a SELECT from the base class's field list and table name, binds the
' key values as parameters, passes the command to Load, then disposes the command. The getters
' search only rows already in memory, so a Load call must come first. Dispose runs the base
' cleanup before dropping the stored global.
Imports System
Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports FENRIZA.Court.BusinessInterfaces 

''' <summary>Collection of cMotionBy objects for tblMotionBy Table - Contains the MotionBy choices for a motion per courttype/casetype.</summary>
<FENRIZATableInfo("tblMotionBy", "Contains the MotionBy choices for a motion per courttype/casetype.", FENRIZATableInfo.eClassType.AdminClass, FENRIZATableInfo.eCollectionOrItem.CollectionClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cMotionBy", CollectionClassName:="cMotionBys", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Serializable()> _
<System.ComponentModel.Description("Collection of cMotionBy objects for tblMotionBy Table - Contains the MotionBy choices for a motion per courttype/casetype.") > _
Public MustInherit Class cBaseMotionBys
    Inherits FENRIZABaseClassCollection(Of cMotionBy)

    ''' <summary>
    ''' Holds a global object only when it is not the shared one; Nothing means GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared global itself leaves _GlobalClass empty, so GlobalClass
        ' keeps following GlobalsShared.
        If pGlobal IsNot Nothing AndAlso Not ReferenceEquals(pGlobal, GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: _DB_ is set only for a non-shared instance.
        If pDB IsNot Nothing AndAlso Not ReferenceEquals(pDB, DataBaseShared) Then
            Me._DB_ = pDB
        End If
        ' Init runs after the database and global are stored, so it sees whichever ones were
        ' chosen.
        Me.Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblMotionBy index on the MotionByID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblMotionBy", "", True, True, True, "tblMotionBy", "MotionByID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblMotionBy index on the MotionByID column (PRIMARY KEY)")> _
     <System.ComponentModel.Category("IndexBasedLoadBy")> _
     Public Overridable Function LoadByMotionByID(ByVal pMotionByID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so the rows returned may include
        ' uncommitted changes.
        Dim sCmdText As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " _
              & Me.GetTableName & " WITH (NOLOCK) WHERE MotionByID = @MotionByID"
        Dim cmd As DbCommand = Me._DB.GetCommand(sCmdText)
        cmd.Parameters.Add(_DB.Param("@MotionByID", pMotionByID))
        ' The integer result of Load is returned unchanged once the command is disposed.
        Dim lReturn As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return lReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblMotionBy_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns
    ''' </summary>
    <IndexInfoItem("IX_tblMotionBy_CourtTypeID_CaseTypeID", "", False, False, False, "tblMotionBy", "CourtTypeID,CaseTypeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblMotionBy_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns")> _
      <System.ComponentModel.Category("IndexBasedLoadBy")> _
      Public Overridable Function LoadByCourtTypeIDCaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As Integer
        Dim sCmdText As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " _
              & Me.GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID"
        Dim cmd As DbCommand = Me._DB.GetCommand(sCmdText)
        cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
        Dim lReturn As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return lReturn
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblMotionBy index on the MotionByID column (PRIMARY KEY)
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblMotionBy index on the MotionByID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMotionByID(ByVal pMotionByID As Integer) As cMotionBy
        ' Looks only at rows already loaded and makes no database call.
        Return Me.GetItemByFieldValue("MotionByID", pMotionByID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblMotionBy_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblMotionBy_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeIDCaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As cMotionBy
        ' With fewer than 25 rows, a direct scan compares both properties and returns the first
        ' match. For example, with 10 rows each one is checked in order. At 25 or more rows, the
        ' generic multi-field lookup is used instead.
        If Me.Count < 25 Then
            For Each oItem As cMotionBy In Me
                If oItem.CourtTypeID = pCourtTypeID AndAlso oItem.CaseTypeID = pCaseTypeID Then Return oItem
            Next
        Else
            Dim aColumns() As String = {"CourtTypeID", "CaseTypeID"}
            Dim aColumnValues() As Object = {pCourtTypeID, pCaseTypeID}
            Return Me.GetItemByFieldsValues(aColumns, aColumnValues)
        End If
        ' Reached only when the direct scan finds no match.
        Return Nothing
    End Function

    ''' <summary>
    ''' The base cleanup runs first, then the global reference is cleared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
