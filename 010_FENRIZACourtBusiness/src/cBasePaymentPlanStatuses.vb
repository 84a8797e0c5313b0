' Provides an abstract collection of payment plan status records that loads rows from the
' tblPaymentPlanStatus table with parameterized SELECT queries and then finds single items among
' the loaded rows. Each LoadBy method builds its query from the inherited field list and table
' name, binds one parameter, passes the command to the inherited Load and returns the row count
' Load reports. The GetBy methods search the collection's own items rather than the database, so a
' LoadBy call has to populate it first. A global object and a database are stored per instance
' only when they differ from the shared CourtDataLayer defaults.
Imports System
Imports System.ComponentModel

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblPaymentPlanStatus", "valid statuses for payment plans", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cPaymentPlanStatus", CollectionClassName:="cPaymentPlanStatuses", HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False, IsSettingsClass:=False, IsAdminClass:=True)> _
<Serializable(), Description("Collection of cPaymentPlanStatus objects for tblPaymentPlanStatus Table - valid statuses for payment plans")> _
Public MustInherit Class cBasePaymentPlanStatuses
    Inherits FENRIZABaseClassCollection(Of cPaymentPlanStatus)


#Region " Properties and Member Variables "

    ''' <summary>
    ''' Stays Nothing when the constructor is given Nothing or the shared global, so only a
    ''' non-default global is held by the instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to CourtDataLayer.GlobalsShared whenever no per-instance global is
            ' stored, which is also the case after Dispose clears the field.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Accepts an explicit database and global; either may be Nothing or the shared default, in
    ''' which case no per-instance copy is stored.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' only put the value in if it is different from the default value.
        If (pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' Same rule as for the global: _DB_ is assigned only for a database that is neither
        ' Nothing nor CourtDataLayer.DataBaseShared, otherwise whatever the base constructor left
        ' is kept.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs only after both per-instance fields have been decided.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <param name="pEnumStatus">System.Int32</param>
    ''' <returns>System.Int32 The row count of the number of rows loaded into the collection.</returns>
    <IndexInfoItem("IX_tblPaymentPlanStatus_EnumStatus", "", False, False, False, "tblPaymentPlanStatus", "EnumStatus")> _
    <Description("Load a collection based on the IX_tblPaymentPlanStatus_EnumStatus index on the EnumStatus column"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEnumStatus(ByVal pEnumStatus As Integer) As Integer

        ' WITH (NOLOCK) is a SQL Server hint that reads without taking shared locks, so rows in
        ' the middle of another transaction may be returned uncommitted.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EnumStatus = @EnumStatus"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        ' --- add the parameter to the commmand object --- 
        cmd.Parameters.Add(_DB.Param("@EnumStatus", pEnumStatus))
        ' Load runs the command and fills the collection; its return value is passed straight back
        ' as the count of rows loaded.
        Dim n As Integer = Load(cmd)
        cmd.Dispose()
        Return n
    End Function

    ''' <param name="pStatus">System.String</param>
    ''' <returns>System.Int32 The row count of the number of rows loaded into the collection.</returns>
    <IndexInfoItem("IX_tblPaymentPlanStatus_Status", "", False, False, False, "tblPaymentPlanStatus", "Status")> _
    <Description("Load a collection based on the IX_tblPaymentPlanStatus_Status index on the Status column"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStatus(ByVal pStatus As String) As Integer

        ' The status text is bound as the @Status parameter instead of being concatenated, so its
        ' content never changes the SQL text itself.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Status = @Status"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        ' --- add the parameter to the commmand object --- 
        cmd.Parameters.Add(_DB.Param("@Status", pStatus))
        Dim n As Integer = Load(cmd)
        cmd.Dispose()
        Return n
    End Function

    ''' <summary>
    ''' Loads the collection by the Primary Key Index
    ''' </summary>
    ''' <param name="pPaymentPlanStatusID">System.Int32</param>
    ''' <returns>System.Int32 The row count of the number of rows loaded into the collection.</returns>
    <IndexInfoItem("PK_tblPaymentPlanStatus", "", True, True, True, "tblPaymentPlanStatus", "PaymentPlanStatusID")> _
    <Description("Load a collection based on the PK_tblPaymentPlanStatus index on the PaymentPlanStatusID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanStatusID(ByVal pPaymentPlanStatusID As Integer) As Integer

        ' PaymentPlanStatusID is the primary key, so this query matches at most one row and the
        ' returned count is 0 or 1.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanStatusID = @PaymentPlanStatusID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        ' --- add the parameter to the commmand object --- 
        cmd.Parameters.Add(_DB.Param("@PaymentPlanStatusID", pPaymentPlanStatusID))
        Dim n As Integer = Load(cmd)
        cmd.Dispose()
        Return n
    End Function

    ''' <param name="pEnumStatus">System.Int32</param>
    <Description("Get an object in this collection based on the IX_tblPaymentPlanStatus_EnumStatus index on the EnumStatus column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEnumStatus(ByVal pEnumStatus As Integer) As cPaymentPlanStatus
        ' Looks only at items already in the collection by their EnumStatus field; if nothing has
        ' been loaded there is nothing to match.
        Return GetItemByFieldValue("EnumStatus", pEnumStatus)
    End Function

    ''' <param name="pStatus">System.String</param>
    <Description("Get an object in this collection based on the IX_tblPaymentPlanStatus_Status index on the Status column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatus(ByVal pStatus As String) As cPaymentPlanStatus
        ' Matches on the Status field of loaded items only; no database call is made.
        Return GetItemByFieldValue("Status", pStatus)
    End Function

    ''' <param name="pPaymentPlanStatusID">System.Int32</param>
    <Description("Get an object in this collection based on the PK_tblPaymentPlanStatus index on the PaymentPlanStatusID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentPlanStatusID(ByVal pPaymentPlanStatusID As Integer) As cPaymentPlanStatus
        ' Finds the loaded item whose primary key equals the argument, typically after
        ' LoadByPaymentPlanStatusID or a broader load.
        Return GetItemByFieldValue("PaymentPlanStatusID", pPaymentPlanStatusID)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the field after base disposal makes GlobalClass report the shared global again
        ' instead of a released one.
        _GlobalClass = Nothing
    End Sub
End Class 'cBasePaymentPlanStatuses
