' Provides a collection base for interest type disbursement rows that can be filled from the
' database by primary key, interest type or master GL, and then searched in memory by the same
' columns. A constructor picks the database and global context. The LoadBy methods build a
' parameterized SELECT over the class's own field list and table name and hand it to the inherited
' Load. The GetBy methods search the items without building a command. A parent interest type
' reference and an optional global override are held until Dispose clears them.
Option Strict On
Option Explicit On

Imports System
imports System.Data.Common
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Linq
imports Fenriza.SharedRemoting
imports Fenriza.SharedRemoting.Attributes

''' <summary>
'''Collection of cInterestTypeDisbursement objects for tblInterestTypeDisbursement Table - stores information about the disbursements for an interest type
''' </summary>
<Serializable(), FENRIZATableInfo("tblInterestTypeDisbursement", "stores information about the disbursements for an interest type", FENRIZATableInfo.eClassType.TABLE, FENRIZATableInfo.eCollectionOrItem.COLLECTION, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cInterestTypeDisbursement", CollectionClassName:="cInterestTypeDisbursements", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cInterestTypeDisbursement objects for tblInterestTypeDisbursement Table - stores information about the disbursements for an interest type")> _
Public MustInherit Class cBaseInterestTypeDisbursements
    Inherits FENRIZABaseClassCollection(Of cInterestTypeDisbursement)

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object other than the shared one, so
    ''' Nothing means the shared globals apply.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Returns the override when one was given and otherwise falls back to GlobalsShared,
            ' so callers always get a global object even when none was set.
            If _GlobalClass IsNot Nothing Then
                GlobalClass = _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    Protected _FKP_InterestType As cInterestType = Nothing

    'this routine creates a new collection with a database other than what is defined as Global!
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance leaves _GlobalClass empty, which keeps the getter
        ' on its shared fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        'If the new database points to something new, then use that
        'database, otherwise use the Global Class function.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            ' Only a non-shared, non-null database replaces _DB_; otherwise the value left by the
            ' base constructor stays.
            _DB_ = pDB
        End If
        ' Init runs after the database and global have been chosen, so anything it sets up sees
        ' the final choices.
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        ' Here no database or global is passed, so this collection uses whatever the base
        ' constructor and the shared globals supply.
        Init()
    End Sub

    <IndexInfoItem("PK_tblInterestTypeDisbursement", "", True, True, True, "tblInterestTypeDisbursement", "InterestTypeDisbursementID")> _
    <Description("Load a collection based on the PK_tblInterestTypeDisbursement index on the InterestTypeDisbursementID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByInterestTypeDisbursementID(pInterestTypeDisbursementID As Integer) As Integer
        Dim strSql As String

        ' WITH (NOLOCK) is a SQL Server table hint that reads without taking shared locks, so rows
        ' from uncommitted transactions may be returned. The value is bound as a parameter instead
        ' of being concatenated into the text.
        strSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " &
                 "WHERE InterestTypeDisbursementID = @InterestTypeDisbursementID"
        Dim cmd As DbCommand = _DB.GetCommand(strSql)
        cmd.Parameters.Add(_DB.Param("@InterestTypeDisbursementID", pInterestTypeDisbursementID))
        ' Load runs the command and returns the number of rows it loaded. That count is passed
        ' straight back, so 0 means no row matched.
        Dim iCount As Integer = Load(cmd)
        ' The command is disposed only after Load has finished reading from it.
        cmd.Dispose()
        Return iCount
    End Function

    <IndexInfoItem("IX_tblInterestTypeDisbursement_InterestTypeID", "", False, False, False, "tblInterestTypeDisbursement", "InterestTypeID")> _
    <Description("Load a collection based on the IX_tblInterestTypeDisbursement_InterestTypeID index on the InterestTypeID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByInterestTypeID(pInterestTypeID As Integer) As Integer
        Dim strSql As String

        strSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " &
                 "WHERE InterestTypeID = @InterestTypeID"
        Dim cmd As DbCommand = _DB.GetCommand(strSql)
        cmd.Parameters.Add(_DB.Param("@InterestTypeID", pInterestTypeID))
        ' Unlike the primary key load, this column is not the key, so the count can be greater
        ' than 1 when several disbursements share one interest type.
        Dim iCount As Integer = Load(cmd)
        cmd.Dispose()
        Return iCount
    End Function

    <IndexInfoItem("IX_tblInterestTypeDisbursement_MasterGLID", "", False, False, False, "tblInterestTypeDisbursement", "MasterGLID")> _
    <Description("Load a collection based on the IX_tblInterestTypeDisbursement_MasterGLID index on the MasterGLID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByMasterGLID(pMasterGLID As Integer) As Integer
        Dim strSql As String

        strSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " &
                 "WHERE MasterGLID = @MasterGLID"
        Dim cmd As DbCommand = _DB.GetCommand(strSql)
        cmd.Parameters.Add(_DB.Param("@MasterGLID", pMasterGLID))
        Dim iCount As Integer = Load(cmd)
        cmd.Dispose()
        Return iCount
    End Function


    <Description("Get an object in this collection based on the PK_tblInterestTypeDisbursement index on the InterestTypeDisbursementID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByInterestTypeDisbursementID(pInterestTypeDisbursementID As Integer) As cInterestTypeDisbursement
        ' Builds no command and does not touch the database; lookup is handed to
        ' GetItemByFieldValue by column name, so the string must match the column exactly.
        Return GetItemByFieldValue("InterestTypeDisbursementID", pInterestTypeDisbursementID)
    End Function

    <Description("Get an object in this collection based on the IX_tblInterestTypeDisbursement_InterestTypeID index on the InterestTypeID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByInterestTypeID(pInterestTypeID As Integer) As cInterestTypeDisbursement
        ' Returns a single item even though several loaded rows may share this InterestTypeID.
        Return GetItemByFieldValue("InterestTypeID", pInterestTypeID)
    End Function

    <Description("Get an object in this collection based on the IX_tblInterestTypeDisbursement_MasterGLID index on the MasterGLID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMasterGLID(pMasterGLID As Integer) As cInterestTypeDisbursement
        Return GetItemByFieldValue("MasterGLID", pMasterGLID)
    End Function


    <Description("Returns a Single cInterestType Item from tblInterestType (Stores different county specific interest types and all data associated with the interest.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblInterestTypeDisbursement", "InterestTypeID", "tblInterestTypeDisbursement", "InterestTypeID", ParentLink:=True, CascadeSave:=True)> _
    <Category("ForeignKeyParent")> _
    <Browsable(False), Bindable(False), ListBindable(False)> _
    Public Overridable Property ParentInterestType As cInterestType
        Get
            Return _FKP_InterestType
        End Get
        Set(ByVal value As cInterestType)
            ' The setter stores the reference without checking that it matches the InterestTypeID
            ' values of the loaded items.
            _FKP_InterestType = value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and then the parent and global references are cleared
        ' so this collection no longer holds them.
        MyBase.Dispose(disposing)
        _FKP_InterestType = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
