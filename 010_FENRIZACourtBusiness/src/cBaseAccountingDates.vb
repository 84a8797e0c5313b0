' Maps the tblAccountingDate table onto an abstract collection base that loads rows either by
' primary key or by accounting date, and can find an item by either value. It keeps the same
' optional cGlobal pointer with a GlobalsShared fallback. It applies the same constructor rule: a
' database object replaces the inherited one only when it is neither Nothing nor DataBaseShared.
' Each load method builds a parameterized SELECT over the base class's column list, runs it
' through Load and then disposes the command.
Imports System.Windows.Forms
Imports System.ComponentModel

<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblAccountingDate", _
"Holds Accounting Date Information, " & _
"such as who closed the day, when it was closed, etc.", _
CType(0, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cAccountingDate", _
CollectionClassName:="cAccountingDates", _
HasGlobalPointer:=True, _
IsAdminClass:=True, _
IsSettingsClass:=False), _
Description("Collection of cAccountingDate objects for tblAccountingDate Table - " & "Holds Accounting Date Information, " & _
"such as who closed the day, when it was closed, etc.")> _
Public MustInherit Class cBaseAccountingDates

Inherits SharedRemoting.FENRIZABaseClassCollection(Of cAccountingDate)

Protected _GlobalClass As cGlobal = Nothing

<Description("Global Class Instance Pointer")> _
Public ReadOnly Property GlobalClass() As cGlobal
    Get
        If _GlobalClass Is Nothing = False Then
            Return _GlobalClass
        Else
            Return GlobalsShared
        End If
    End Get
End Property

''' <summary>
''' Parameterized Constructor for tblAccountingDate table.  Passes the Database and Global pointers to the base class.
''' </summary>
''' <param name="pDB">See DB Property</param>
''' <param name="pGlobal">See GlobalClass Property</param>
Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
ByVal pGlobal As FENRIZA.Court.Business.cGlobal)

    MyBase.New(pDB)

    ' Only a distinct non-null cGlobal is kept; otherwise GlobalClass resolves to GlobalsShared.
    If (pGlobal Is Nothing = False) AndAlso (pGlobal Is GlobalsShared = False) Then
        _GlobalClass = pGlobal
    End If

    If (pDB Is DataBaseShared = False) AndAlso (pDB Is Nothing = False) Then
        MyBase._DB_ = pDB
    End If

    ' Init runs after both pointers are settled.
    Init()

End Sub

''' <summary>
''' Default Constructor
''' </summary>
Public Sub New()

    MyBase.New()
    Init()

End Sub

<Description("Load a collection based on the " & _
"PK_tblAccountingDate index on the " & _
"AccountingDateID column (PRIMARY KEY)"), _
SharedRemoting.Attributes.IndexInfoItem("PK_tblAccountingDate", _
"", True, True, True, "tblAccountingDate", "AccountingDateID")> _
Public Overridable Function LoadByAccountingDateID(ByVal pAccountingDateID As Integer) As Integer

    ' Unlike the abbreviation load, no NOLOCK hint is added, so this read uses SQL Server's
    ' default locking.
    Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
        " WHERE AccountingDateID = @AccountingDateID"

    Dim oParameterCommand As Common.DbCommand = _DB.GetCommand(strSQL)
    oParameterCommand.Parameters.Add( _
     _DB.Param("@AccountingDateID", pAccountingDateID))

    Dim iReturnValue As Integer = Load(oParameterCommand)
    oParameterCommand.Dispose()

    Return iReturnValue

End Function

<Description("Load a collection based on the " & _
"IX_tblAccountingDate_AccountingDate index on the " & _
"AccountingDate column"), _
SharedRemoting.Attributes.IndexInfoItem("IX_tblAccountingDate_AccountingDate", _
"", False, False, False, "tblAccountingDate", "AccountingDate")> _
Public Overridable Function LoadByAccountingDate(ByVal pAccountingDate As DateTime) As Integer

    ' The WHERE clause tests exact equality, so the time part matters. A parameter of midnight on
    ' a given day does not match a row stored with 14:30 on that same day.
    Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
        " WHERE AccountingDate = @AccountingDate"

    Dim oParameterCommand As Common.DbCommand = _DB.GetCommand(strSQL)
    oParameterCommand.Parameters.Add( _
     _DB.Param("@AccountingDate", pAccountingDate))

    Dim iReturnValue As Integer = Load(oParameterCommand)
    oParameterCommand.Dispose()

    Return iReturnValue

End Function

<Description("Get an object in this collection based on the " & _
"PK_tblAccountingDate index on the " & _
"AccountingDateID column (PRIMARY KEY)")> _
Public Overridable Function GetByAccountingDateID(ByVal pAccountingDateID As Integer) As cAccountingDate

    Return GetItemByFieldValue("AccountingDateID", pAccountingDateID)

End Function

<Description("Get an object in this collection based on the " & _
"IX_tblAccountingDate_AccountingDate index on the " & _
"AccountingDate column")> _
Public Overridable Function GetByAccountingDate(ByVal pAccountingDate As DateTime) As cAccountingDate

    ' The DateTime goes to GetItemByFieldValue as given, so the lookup key includes its time part,
    ' just as the load query does.
    Return GetItemByFieldValue("AccountingDate", pAccountingDate)

End Function

''' <summary>
''' Dispose Method for tblAccountingDate table
''' </summary>
''' <param name="disposing">Flag indicating whether Garbage Collection is disposing this object (since it is IDisposable)</param>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    MyBase.Dispose(disposing)
    ' Clearing the pointer after base disposal returns GlobalClass to GlobalsShared.
    _GlobalClass = Nothing

End Sub

End Class
