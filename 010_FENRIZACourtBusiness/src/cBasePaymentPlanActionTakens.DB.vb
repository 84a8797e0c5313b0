#Region " Imports "

Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Imports System.Collections.ObjectModel

#End Region

#Region "Collection Class"

''' <summary>
''' Collection of cPaymentPlanActionTaken objects for tblPaymentPlanActionTaken Table - Actions that have performed on payment plans.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlanActionTaken", "Actions that have performed on payment plans.", _
 FENRIZATableInfo.eClassType.BaseCollection, FENRIZATableInfo.eCollectionOrItem.IsCollection, _
 IsAdminClass:=False, HasGlobalPointer:=True, _
 IsSettingsClass:=False, _
 ExcludeModify:=False, ExcludeAudit:=False, _
 SingleClassName:="cPaymentPlanActionTaken", _
 CollectionClassName:="cPaymentPlanActionTakens")> _
<System.ComponentModel.Description("Collection of cPaymentPlanActionTaken objects for tblPaymentPlanActionTaken Table - Actions that have performed on payment plans.")> _
Public MustInherit Class cBasePaymentPlanActionTakens
Inherits FENRIZABaseClassCollection(Of cPaymentPlanActionTaken)

    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An empty field means "use the shared globals", so this never returns a
            ' per-instance Nothing while the shared globals are set.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
End Property


Protected _FKP_PaymentPlan As cPaymentPlan = Nothing

Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a non-shared globals object is stored. Passing Nothing or the shared instance
    ' leaves the field empty, so GlobalClass keeps returning whatever
    ' CourtDataLayer.GlobalsShared holds at each call, even if that is reassigned later.
    If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
    ' A shared or Nothing database leaves _DB_ untouched, so whatever the base constructor set
    ' up from pDB stays in place.
    If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
    ' Init runs last so it sees the globals and database chosen above.
    Init()
End Sub
Sub New()
    ' This constructor sets no database or globals, so GlobalClass falls back to the shared
    ' globals.
    Init()
End Sub

#Region " SelectBy Procedures "

''' <summary>
''' Load a collection based on the PK_tblPaymentPlanActionTaken index on the PaymentPlanActionTakenID column (PRIMARY KEY)
''' </summary>
<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblPaymentPlanActionTaken", "", _
    True, True, True, "tblPaymentPlanActionTaken", "PaymentPlanActionTakenID")> _
<System.ComponentModel.Description("Load a collection based on the PK_tblPaymentPlanActionTaken index on the PaymentPlanActionTakenID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPaymentPlanActionTakenID(ByVal pPaymentPlanActionTakenID As Integer) As Integer
    ' Only the column list and table name are concatenated. The key value goes in as a
    ' parameter. WITH (NOLOCK) lets SQL Server return rows from uncommitted transactions.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
            " FROM " & GetTableName & " WITH (NOLOCK)" & _
            " WHERE PaymentPlanActionTakenID = @PaymentPlanActionTakenID"
    Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@PaymentPlanActionTakenID", pPaymentPlanActionTakenID))
    ' The function returns whatever Load returns for this command.
    LoadByPaymentPlanActionTakenID = Load(cmd)
    ' The command is released once Load has finished reading.
    cmd.Dispose()
End Function

''' <summary>
''' Load a collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanID index on the PaymentPlanID column
''' </summary>
<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblPaymentPlanActionTaken_PaymentPlanID", "", _
    False, False, False, "tblPaymentPlanActionTaken", "PaymentPlanID")> _
<System.ComponentModel.Description("Load a collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanID index on the PaymentPlanID column")> _
<System.ComponentModel.Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPaymentPlanID(ByVal pPaymentPlanID As Integer) As Integer
    ' Same pattern as LoadByPaymentPlanActionTakenID, filtered on the owning payment plan.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
            " FROM " & GetTableName & " WITH (NOLOCK)" & _
            " WHERE PaymentPlanID = @PaymentPlanID"
    Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@PaymentPlanID", pPaymentPlanID))
    LoadByPaymentPlanID = Load(cmd)
    cmd.Dispose()
End Function

''' <summary>
''' Load a collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanActionID index on the PaymentPlanActionID column
''' </summary>
<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblPaymentPlanActionTaken_PaymentPlanActionID", "", _
    False, False, False, "tblPaymentPlanActionTaken", "PaymentPlanActionID")> _
<System.ComponentModel.Description("Load a collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanActionID index on the PaymentPlanActionID column")> _
<System.ComponentModel.Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPaymentPlanActionID(ByVal pPaymentPlanActionID As Integer) As Integer
    ' Same pattern, filtered on the action type.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
            " FROM " & GetTableName & " WITH (NOLOCK)" & _
            " WHERE PaymentPlanActionID = @PaymentPlanActionID"
    Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@PaymentPlanActionID", pPaymentPlanActionID))
    LoadByPaymentPlanActionID = Load(cmd)
    cmd.Dispose()
End Function


#End Region
#Region " GetBy Functions "

''' <summary>
''' Get an object in this collection based on the PK_tblPaymentPlanActionTaken index on the PaymentPlanActionTakenID column (PRIMARY KEY)
''' </summary>
<System.ComponentModel.Description("Get an object in this collection based on the PK_tblPaymentPlanActionTaken index on the PaymentPlanActionTakenID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByPaymentPlanActionTakenID(pPaymentPlanActionTakenID As Integer) As cPaymentPlanActionTaken
    ' This searches only items already in the collection and does not query the database. Load
    ' first, or nothing is found.
    Return Me.GetItemByFieldValue("PaymentPlanActionTakenID", pPaymentPlanActionTakenID)
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanID index on the PaymentPlanID column
''' </summary>
<System.ComponentModel.Description("Get an object in this collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanID index on the PaymentPlanID column")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByPaymentPlanID(pPaymentPlanID As Integer) As cPaymentPlanActionTaken
    ' Several loaded actions can share one plan, but this returns a single item.
    Return Me.GetItemByFieldValue("PaymentPlanID", pPaymentPlanID)
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanActionID index on the PaymentPlanActionID column
''' </summary>
<System.ComponentModel.Description("Get an object in this collection based on the IX_tblPaymentPlanActionTaken_PaymentPlanActionID index on the PaymentPlanActionID column")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByPaymentPlanActionID(pPaymentPlanActionID As Integer) As cPaymentPlanActionTaken
    Return Me.GetItemByFieldValue("PaymentPlanActionID", pPaymentPlanActionID)
End Function

#End Region
#Region " ForeignKey Parent Properties "

''' <summary>
''' Returns a Single cPaymentPlan Item from tblPaymentPlan (tblPaymentPlan table has no MS_Description Extended Property)
''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
''' </summary>
<System.ComponentModel.Description("Returns a Single cPaymentPlan Item from tblPaymentPlan ((tblPaymentPlan table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
<ForeignKeyTable("tblPaymentPlanActionTaken", "PaymentPlanID", _
    "tblPaymentPlanActionTaken", "PaymentPlanID", ParentLink:=True, CascadeSave:=True)> _
<System.ComponentModel.Bindable(False), _
 System.ComponentModel.ListBindable(False), _
 System.ComponentModel.Browsable(False), _
 System.ComponentModel.Category("ForeignKeyParent")> _
Public Overridable Property ParentPaymentPlan() As cPaymentPlan
    Get
        ' This is never loaded from the database. It is Nothing unless a caller assigned it,
        ' usually when this collection is loaded as a plan's child.
        Return _FKP_PaymentPlan
    End Get
    Set(ByVal Value As cPaymentPlan)
        _FKP_PaymentPlan = Value
    End Set
End Property
#End Region

#Region "Cleanup"
''' <summary>
''' The references are cleared after the base disposes. Afterwards GlobalClass returns the
''' shared globals and ParentPaymentPlan returns Nothing.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    _FKP_PaymentPlan = Nothing

    _GlobalClass = Nothing
End Sub

#End Region

End Class
#End Region
