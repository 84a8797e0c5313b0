' Defines the base collection for tblMotionType rows, typed over cMotionType. The LoadBy functions
' build a parameterised SELECT over all mapped columns, hand the command to the inherited Load,
' dispose the command even if Load throws, and return Load's count. The GetBy functions search
' items already in the collection without a database call: one by primary key through the base
' field lookup, and one by court and case type that switches between a plain loop and the base
' multi-field lookup according to collection size. Constructors select a cGlobal and database as
' the row class does, then call Init.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZADataBase
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.PTGCSType

#End Region

#Region " cBaseMotionTypes Auto Generated Base Class "

'**********************************************************************************
'* Do not add any code to this class!!
'*
'* This class is generated once. All improvements or changes should be done at
'* the cMotionType class level (which inherits from this class).
'**********************************************************************************

<Serializable(), _
 FENRIZATableInfoAttribute("tblMotionType", "Stores info regarding what motions can be declared per courttype/casetype.", FENRIZATableInfoAttribute.eClassType.Normal, _
                       FENRIZATableInfoAttribute.eCollectionOrItem.Collection, _
                       SingleClassName:="cMotionType", CollectionClassName:="cMotionTypes", _
                       IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), _
 DescriptionAttribute("Collection of cMotionType objects for tblMotionType Table - Stores info regarding what motions can be declared per courttype/casetype.")> _
Public MustInherit Class cBaseMotionTypes
    Inherits FENRIZABaseClassCollection(Of cMotionType)

    ''' <summary>
    ''' Nothing means GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Base construction with pDB runs first. pGlobal and pDB are kept only when non-null and not
    ''' the shared instances, and Init runs last.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Me.Init()
    End Sub

    Public Sub New()
        Me.Init()
    End Sub

    <IndexInfoItem("PK_tblMotionType", "", True, True, True, "tblMotionType", "MotionTypeID"), DescriptionAttribute("Load a collection based on the PK_tblMotionType index on the MotionTypeID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByMotionTypeID(ByVal pMotionTypeID As Integer) As Integer
        ' Column list and table name come from the base class, and the key is bound as
        ' @MotionTypeID rather than written into the text. WITH (NOLOCK) is the SQL Server hint
        ' that reads without taking shared locks, so uncommitted rows can be returned.
        Dim vSB As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MotionTypeID = @MotionTypeID"
        Dim vCmd As DbCommand = MyBase._DB.GetCommand(vSB)
        vCmd.Parameters.Add(MyBase._DB.Param("@MotionTypeID", pMotionTypeID))
        Dim vReturnCount As Integer
        ' Try/Finally disposes the command whether Load returns or throws; on an exception,
        ' nothing is returned and the exception propagates.
        Try
            vReturnCount = Load(vCmd)
        Finally
            vCmd.Dispose()
        End Try
        ' Returns the count from Load; for a primary key this is 0 or 1.
        Return vReturnCount
    End Function

    <IndexInfoItem("IX_tblMotionType_CourtTypeID_CaseTypeID", "", False, False, False, "tblMotionType", "CourtTypeID,CaseTypeID"), DescriptionAttribute("Load a collection based on the IX_tblMotionType_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns"), CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeIDCaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As Integer
        ' Both keys are bound as parameters and both must match; there is no wildcard meaning for
        ' zero.
        Dim vSB As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID"
        Dim vCmd As DbCommand = MyBase._DB.GetCommand(vSB)
        vCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", pCourtTypeID))
        vCmd.Parameters.Add(MyBase._DB.Param("@CaseTypeID", pCaseTypeID))
        Dim vReturnCount As Integer
        Try
            vReturnCount = Load(vCmd)
        Finally
            vCmd.Dispose()
        End Try
        Return vReturnCount
    End Function

    <DescriptionAttribute("Get an object in this collection based on the PK_tblMotionType index on the MotionTypeID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByMotionTypeID(ByVal pMotionTypeID As Integer) As cMotionType
        ' Searches only the items already in memory, by the column name MotionTypeID; call
        ' LoadByMotionTypeID first if the row may not be loaded.
        Return GetItemByFieldValue("MotionTypeID", pMotionTypeID)
    End Function

    <DescriptionAttribute("Get an object in this collection based on the IX_tblMotionType_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeIDCaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As cMotionType
        ' Collections of fewer than 25 items are scanned directly. For example, a Count of 24 uses
        ' the loop, while a Count of 25 goes to GetItemByFieldsValues.
        If Me.Count < 25 Then
            For Each vItem As cMotionType In Me
                ' Returns the first item whose CourtTypeID and CaseTypeID both match. If none
                ' matches, execution leaves the If block without a Return, so the function yields
                ' Nothing.
                If vItem.CourtTypeID = pCourtTypeID AndAlso vItem.CaseTypeID = pCaseTypeID Then Return vItem
            Next vItem
        Else
            ' The field names and values are parallel arrays, so their order must stay aligned:
            ' CourtTypeID with pCourtTypeID, and CaseTypeID with pCaseTypeID.
            Dim vFields() As String = {"CourtTypeID", "CaseTypeID"}
            Dim vFieldVals() As Object = {pCourtTypeID, pCaseTypeID}
            Return MyBase.GetItemByFieldsValues(vFields, vFieldVals)
        End If
    End Function

    #Region " Common Properties and Methods "

    ''' <summary>
    ''' Base disposal runs before the cGlobal reference is cleared; afterwards GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing
    End Sub

    #End Region

End Class

#End Region
