' Loads and writes rows of the audit table. cBaseAudits builds parameterized SELECT statements by
' AuditID or LoginHistoryID, runs them through the inherited load routine, and finds
' already-loaded items by field value. cAudits adds a query for every audit row of one source
' table record. cAudit stamps the creating user, login history and database time before building
' and running its insert, and reports changes to its XML column through SetItemChanged.
Imports System
Imports System.Data
Imports System.Xml
Imports System.Data.SqlClient
Imports FENRIZA.Utilities
Imports Microsoft.VisualBasic
Imports FENRIZA.SharedRemoting.Attributes
imports System.ComponentModel

<Serializable(), FENRIZATableInfo("tblAudit", "Stores audit information for record updates.", FENRIZATableInfo.eClassType.SharedClass, FENRIZATableInfo.eCollectionOrItem.CollectionClass, ExcludeAudit:=True, ExcludeModify:=True, SingleClassName:="cAudit", CollectionClassName:="cAudits", HasGlobalPointer:=False, IsAdminClass:=False, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cAudit objects for tblAudit Table - Stores audit information for record updates.")> _
Partial MustInherit Public Class cBaseAudits
    Inherits FENRIZABaseClassCollection(Of cAudit)

    Public Sub New(ByVal pDB As FENRIZADataBase)
        MyBase.New(pDB)
        ' Init is a partial method, and in builds where CLIENTBUILD is "FALSE" its body here is
        ' empty.
        Init()
    End Sub
#If CLIENTBUILD = "FALSE" Then
    Partial Private Sub Init()

    End Sub
#End If

    Public Sub New()
        MyBase.New()
        Init()
    End Sub


    <ComponentModel.Description("Load a collection based on the PK_tblAudit index on the AuditID column (PRIMARY KEY)"), IndexInfoItem("PK_tblAudit", "", True, True, True, "tblAudit", "AuditID")> Public Overridable Function LoadByAuditID(ByVal pAuditID As Integer) As Integer

        ' Only the key value is a parameter; the column list and table name come from the class
        ' itself.
        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " " & _
                             "FROM " & Me.GetTableName & " " & _
                             "WHERE AuditID = @AuditID"

        Dim vCommand As System.Data.Common.DbCommand = _db.GetCommand(vSQL)
        vCommand.Parameters.Add(_db.Param("@AuditID", pAuditID))
        ' The count returned is whatever the inherited load routine reports for this command.
        Dim vreturn As Integer = load(vCommand)
        vCommand.Dispose()
        Return vReturn

    End Function
    <ComponentModel.Description("Get an object in this collection based on the PK_tblAudit index on the AuditID column (PRIMARY KEY)")> Public Overridable Function GetByAuditID(ByVal pAuditID As Integer) As cAudit

        ' Searches items already in this collection and runs no query, so LoadByAuditID or another
        ' load must come first.
        Return Me.GetItemByFieldValue("AuditID", pAuditID)

    End Function

    ''' <summary>
    ''' The index flags mark LoginHistoryID as non-unique, so one login session can load many rows.
    ''' </summary>
    <ComponentModel.Description("Load a collection based on the IX_tblAudit_LoginHistoryID index on the LoginHistoryID column"), IndexInfoItem("IX_tblAudit_LoginHistoryID", "", False, False, False, "tblAudit", "LoginHistoryID")> Public Overridable Function LoadByLoginHistoryID(ByVal pLoginHistoryID As Integer) As Integer

        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " " & _
                             "FROM " & Me.GetTableName & " " & _
                             "WHERE LoginHistoryID = @LoginHistoryID"

        Dim vCommand As System.Data.Common.DbCommand = _db.GetCommand(vSQL)
        vCommand.Parameters.Add(_db.Param("@LoginHistoryID", pLoginHistoryID))
        Dim vreturn As Integer = load(vCommand)
        vCommand.Dispose()
        Return vReturn

    End Function
    <ComponentModel.Description("Get an object in this collection based on the IX_tblAudit_LoginHistoryID index on the LoginHistoryID column")> Public Overridable Function GetByLoginHistoryID(ByVal pLoginHistoryID As Integer) As cAudit

        ' Several loaded items can share a LoginHistoryID; which one comes back depends on
        ' GetItemByFieldValue.
        Return Me.GetItemByFieldValue("LoginHistoryID", pLoginHistoryID)

    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub


End Class
<ComponentModel.Description("Collection of cAudit objects for tblAudit Table - Stores audit information for record updates.")> Public Class cAudits
    Inherits cBaseAudits

    Public Sub New(ByVal pDB As FENRIZADataBase)
        MyBase.New(pDB)
    End Sub
    ''' <summary>
    ''' With no explicit MyBase call, VB calls the parameterless base constructor here, which still
    ''' runs Init.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Overloads Function Load(ByVal TableName As String, ByVal TableID As Integer) As Integer

        ' NOLOCK reads without waiting on locks, and the ordering puts the highest AuditID first.
        Dim vCommand As System.Data.Common.DbCommand = _db.GetCommand("SELECT * FROM tblAudit WITH (NOLOCK) WHERE SourceTableName=@SourceTableName " & _
                "AND SourceTableID=@SourceTableID ORDER BY AuditID DESC")
        ' A Nothing table name is sent as an empty string, so the parameter always has a value.
        vCommand.Parameters.Add(_db.Param("@SourceTableName", If(TableName, String.Empty)))
        vCommand.Parameters.Add(_db.Param("@SourceTableID", TableID))
        ' Resolves to the inherited Load overload that takes a command.
        Dim vreturn As Integer = Load(vCommand)
        vCommand.Dispose()
        Return vreturn
    End Function
End Class

Public Class cAudit
    Inherits cBaseAudit


    Public Sub New(ByVal pDB As FENRIZADataBase)
        MyBase.New(pDB)
        ' Audit rows are marked as having no child table.
        Me._HasChildTable = False
    End Sub

    Public Sub New()
        Me._HasChildTable = False
    End Sub

    ''' <summary>
    ''' Shadows hides the base InsertRecord, so a call through a cBaseAudit reference does not reach
    ''' this version.
    ''' </summary>
    Public Shadows Function InsertRecord() As Integer

        ' Stays 0 if any step below throws, because the exception is caught and dropped.
        Dim vResults As Integer

        Try
            ' With no current user, CreateByUserID and LoginHistoryID keep their existing values.
            If Me._db.CurrentUser IsNot Nothing Then
                CreateByUserID = Me._db.CurrentUser.PartyID
                LoginHistoryID = Me._db.CurrentUser.LoginHistoryID
            End If
            ' Database time is used rather than the local clock.
            CreateDate = Me._db.GetCurrentDateTime()

            Dim vParamList As New List(Of KeyValuePair(Of String, Object))

            ' GetInsertStatement fills vParamList with the parameters for the statement it
            ' returns.
            Dim vStr As String = Me.GetInsertStatement(vParamList, 0)
            vResults = _db.ExecuteNonQuery(vStr, vParamList)


        Catch ex As Exception

        End Try

        Return vResults

    End Function


    Private _NewXML As String = String.Empty
    <DBColumn(True, DbType.Xml, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="xml")> Public Property NewXML() As String
        Get
            Return _NewXML
        End Get
        Set(ByVal Value As String)
            ' IsNot compares references, so an equal string held in a different instance still
            ' counts as a change.
            If _NewXML IsNot Value Then
                ' The old value is reported before it is overwritten.
                SetItemChanged("NewXML", _NewXML)
                _NewXML = Value
            End If
        End Set
    End Property

End Class
