Option Explicit On
Option Strict On

Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Imports System.ComponentModel

''' <summary>
''' Collection of cFeeAmountPossible objects for tblFeeAmountPossible Table - Stores possible mandatory/discretionary fee and fine amounts by FeeID for CCOC reporting.
''' </summary>
<Serializable>
<FENRIZATableInfo("tblFeeAmountPossible", "Stores possible mandatory/discretionary fee and fine amounts by FeeID for CCOC reporting.", _
              FENRIZATableInfo.eClassType.SingleWithCollection, _
              FENRIZATableInfo.eCollectionOrItem.Collection, _
              ExcludeAudit:=False, ExcludeModify:=False, _
              SingleClassName:="cFeeAmountPossible", _
              CollectionClassName:="cFeeAmountPossibles", _
              HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<Description("Collection of cFeeAmountPossible objects for tblFeeAmountPossible Table - Stores possible mandatory/discretionary fee and fine amounts by FeeID for CCOC reporting.")> _
Public MustInherit Class cBaseFeeAmountPossibles
    Inherits FENRIZABaseClassCollection(Of cFeeAmountPossible)

    Protected _GlobalClass As cGlobal
    Protected _FKP_Fee As cFee
    Protected _FKP_StatuteFineGroup As cStatuteFineGroup

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' A private pointer is held only when the constructor got a cGlobal other than the
            ' shared one. Passing Nothing or the shared instance both resolve to
            ' CourtDataLayer.GlobalsShared here.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            End If
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#Region "Constructors and Initializer"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
       MyBase.New(pDB)
       _GlobalClass = Nothing
       _FKP_Fee = Nothing
       _FKP_StatuteFineGroup = Nothing
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            ' Don't hold pointer if it is just the global class
            _GlobalClass = pGlobal
        End If
        ' _DB_ is only set for a database other than the shared one. For Nothing or the shared
        ' database the field stays as the base constructor left it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the parent and global fields are cleared, so it sees them as
        ' Nothing.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        _GlobalClass = Nothing
        _FKP_Fee = Nothing
        _FKP_StatuteFineGroup = Nothing
        ' Unlike the other constructor, this one sets no database or global pointer.
        ' GlobalClass therefore always returns the shared instance.
        Init()
    End Sub

#End Region

#Region "Direct Collection Load By Index"


''' <summary>
''' Load a collection based on the PK_tblFeeAmountPossible index on the FeeAmountPossibleID column
''' </summary>
''' <remarks>This is the PRIMARY KEY</remarks>
<IndexInfoItem("PK_tblFeeAmountPossible", "", True, True, True, "tblFeeAmountPossible", "FeeAmountPossibleID")>
<Description("Load a collection based on the PK_tblFeeAmountPossible index on the FeeAmountPossibleID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")>
Public Overridable Function LoadByFeeAmountPossibleID(ByVal pFeeAmountPossibleID As Integer) As Integer
' WITH (NOLOCK) is a SQL Server hint that reads uncommitted rows. Loaded items may
' include data from transactions that later roll back. The table name and field list
' come from the class; only the key value travels as a parameter.
Dim sSQL As String = "SELECT " & _
   GetCSVListofDBFields() & _
   " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE FeeAmountPossibleID = @FeeAmountPossibleID"
Dim command As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
Try
command.Parameters.Add(_DB.Param("@FeeAmountPossibleID", pFeeAmountPossibleID))
' The command is disposed only after Load has finished reading with it.
Return Load(command)
Finally
command.Dispose()
End Try
End Function

''' <summary>
''' Load a collection based on the IX_tblFeeAmountPossible_FeeID index on the FeeID column
''' </summary>
<IndexInfoItem("IX_tblFeeAmountPossible_FeeID", "", False, False, False, "tblFeeAmountPossible", "FeeID")>
<Description("Load a collection based on the IX_tblFeeAmountPossible_FeeID index on the FeeID column"), Category("IndexBasedLoadBy")>
Public Overridable Function LoadByFeeID(ByVal pFeeID As Integer) As Integer
Dim sSQL As String = "SELECT " & _
   GetCSVListofDBFields() & _
   " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE FeeID = @FeeID"
Dim command As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
Try
command.Parameters.Add(_DB.Param("@FeeID", pFeeID))
Return Load(command)
Finally
command.Dispose()
End Try
End Function

''' <summary>
''' Load a collection based on the IX_tblFeeAmountPossible_FeeID_StartEffectiveDate_EndEffectiveDate index on the FeeID,StartEffectiveDate,EndEffectiveDate columns
''' </summary>
<IndexInfoItem("IX_tblFeeAmountPossible_FeeID_StartEffectiveDate_EndEffectiveDate", "", False, False, False, "tblFeeAmountPossible", "FeeID,StartEffectiveDate,EndEffectiveDate")>
<Description("Load a collection based on the IX_tblFeeAmountPossible_FeeID_StartEffectiveDate_EndEffectiveDate index on the FeeID,StartEffectiveDate,EndEffectiveDate columns"), Category("IndexBasedLoadBy")>
Public Overridable Function LoadByFeeIDStartEffectiveDateEndEffectiveDate(ByVal pFeeID As Integer, ByVal pStartEffectiveDate As Date, ByVal pEndEffectiveDate As Date) As Integer
' This is an exact match on both effective dates, not a range test. A date that falls
' inside a row's start and end window does not select that row.
Dim sSQL As String = "SELECT " & _
   GetCSVListofDBFields() & _
   " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE FeeID = @FeeID AND StartEffectiveDate = @StartEffectiveDate AND EndEffectiveDate = @EndEffectiveDate"
Dim command As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
Try
command.Parameters.Add(_DB.Param("@FeeID", pFeeID))
command.Parameters.Add(_DB.Param("@StartEffectiveDate", pStartEffectiveDate))
command.Parameters.Add(_DB.Param("@EndEffectiveDate", pEndEffectiveDate))
Return Load(command)
Finally
command.Dispose()
End Try
End Function

''' <summary>
''' Load a collection based on the IX_tblFeeAmountPossible_StatuteFineGroupID index on the StatuteFineGroupID column
''' </summary>
<IndexInfoItem("IX_tblFeeAmountPossible_StatuteFineGroupID", "", False, False, False, "tblFeeAmountPossible", "StatuteFineGroupID")>
<Description("Load a collection based on the IX_tblFeeAmountPossible_StatuteFineGroupID index on the StatuteFineGroupID column"), Category("IndexBasedLoadBy")>
Public Overridable Function LoadByStatuteFineGroupID(ByVal pStatuteFineGroupID As Integer) As Integer
Dim sSQL As String = "SELECT " & _
   GetCSVListofDBFields() & _
   " FROM " & GetTableName & _
   " WITH (NOLOCK) WHERE StatuteFineGroupID = @StatuteFineGroupID"
Dim command As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
Try
command.Parameters.Add(_DB.Param("@StatuteFineGroupID", pStatuteFineGroupID))
Return Load(command)
Finally
command.Dispose()
End Try
End Function

#End Region

#Region "Direct Collection Get By Index"

''' <summary>
''' Get an object in this collection based on the PK_tblFeeAmountPossible index on the FeeAmountPossibleID column
''' </summary>
''' <returns>Returns nothing if not found</returns>
''' <remarks>This is the PRIMARY KEY</remarks>
<Description("Get an object in this collection based on the PK_tblFeeAmountPossible index on the FeeAmountPossibleID column (PRIMARY KEY)"), Category("IndexBasedGetBy")>
Public Overridable Function GetByFeeAmountPossibleID(ByVal pFeeAmountPossibleID As Integer) As cFeeAmountPossible
Return GetItemByFieldValue("FeeAmountPossibleID", pFeeAmountPossibleID)
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblFeeAmountPossible_FeeID index on the FeeID column
''' </summary>
''' <returns>Returns nothing if not found</returns>
<Description("Get an object in this collection based on the IX_tblFeeAmountPossible_FeeID index on the FeeID column"), Category("IndexBasedGetBy")>
Public Overridable Function GetByFeeID(ByVal pFeeID As Integer) As cFeeAmountPossible
' LoadByFeeID can load several rows with the same FeeID, so more than one loaded item
' may match. Only one item is returned, and Nothing when none match.
Return GetItemByFieldValue("FeeID", pFeeID)
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblFeeAmountPossible_FeeID_StartEffectiveDate_EndEffectiveDate index on the FeeID,StartEffectiveDate,EndEffectiveDate columns
''' </summary>
''' <returns>Returns nothing if not found</returns>
<Description("Get an object in this collection based on the IX_tblFeeAmountPossible_FeeID_StartEffectiveDate_EndEffectiveDate index on the FeeID,StartEffectiveDate,EndEffectiveDate columns"), Category("IndexBasedGetBy")>
Public Overridable Function GetByFeeIDStartEffectiveDateEndEffectiveDate(ByVal pFeeID As Integer, ByVal pStartEffectiveDate As Date, ByVal pEndEffectiveDate As Date) As cFeeAmountPossible
' Below 25 loaded items a direct scan is used; at 25 or more the lookup goes through
' GetItemByFieldsValues, so both paths must keep matching on the same three fields.
If Me.Count < 25 Then
For Each obj As cFeeAmountPossible In Me
	' Date equality compares the full value including the time part, so a date
	' with a time of day never matches one stored at midnight. The first match in
	' collection order is returned.
	If obj.FeeID = pFeeID AndAlso obj.StartEffectiveDate = pStartEffectiveDate AndAlso obj.EndEffectiveDate = pEndEffectiveDate Then Return obj
Next
Else
Return GetItemByFieldsValues(New String() {"FeeID", "StartEffectiveDate", "EndEffectiveDate"}, New Object() {pFeeID, pStartEffectiveDate, pEndEffectiveDate})
End If
Return Nothing
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblFeeAmountPossible_StatuteFineGroupID index on the StatuteFineGroupID column
''' </summary>
''' <returns>Returns nothing if not found</returns>
<Description("Get an object in this collection based on the IX_tblFeeAmountPossible_StatuteFineGroupID index on the StatuteFineGroupID column"), Category("IndexBasedGetBy")>
Public Overridable Function GetByStatuteFineGroupID(ByVal pStatuteFineGroupID As Integer) As cFeeAmountPossible
' Several rows can share a StatuteFineGroupID. Only one loaded item is returned.
Return GetItemByFieldValue("StatuteFineGroupID", pStatuteFineGroupID)
End Function

#End Region

#Region "Foreign Key Parent Classes"

''' <summary>
''' Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
''' </summary>
<Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
<ForeignKeyTable("tblFeeAmountPossible", "FeeID", "tblFeeAmountPossible", "FeeID", ParentLink:=True, CascadeSave:=True)> _
<Browsable(False), Bindable(False), ListBindable(False)> _
<Category("ForeignKeyParent")> _
Public Overridable Property ParentFee() As cFee
Get
' Nothing unless a caller assigned a parent through the setter. Loading rows never
' fills it.
Return _FKP_Fee
End Get
Set(ByVal value As cFee)
_FKP_Fee = value
End Set
End Property

''' <summary>
''' Returns a Single cStatuteFineGroup Item from tblStatuteFineGroup (Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
''' </summary>
<Description("Returns a Single cStatuteFineGroup Item from tblStatuteFineGroup (Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
<ForeignKeyTable("tblFeeAmountPossible", "StatuteFineGroupID", "tblFeeAmountPossible", "StatuteFineGroupID", ParentLink:=True, CascadeSave:=True)> _
<Browsable(False), Bindable(False), ListBindable(False)> _
<Category("ForeignKeyParent")> _
Public Overridable Property ParentStatuteFineGroup() As cStatuteFineGroup
Get
' Nothing unless a caller assigned a parent through the setter.
Return _FKP_StatuteFineGroup
End Get
Set(ByVal value As cStatuteFineGroup)
_FKP_StatuteFineGroup = value
End Set
End Property

#End Region


#Region "Dispose and Finialize"


''' <summary>
''' The base disposal runs first. The references are cleared afterwards so the disposed
''' collection does not keep the parent records or a private cGlobal reachable.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
MyBase.Dispose(disposing)
_FKP_Fee = Nothing
_FKP_StatuteFineGroup = Nothing
_GlobalClass = Nothing
End Sub


#End Region

End Class
