' Abstract base collection of cRole objects for the tblRole table. It fills itself from the
' database by role name or role ID, and it looks up roles it has already loaded by the same keys.
' Each constructor first sets the database and the global context and then calls Init. GlobalClass
' returns a per-instance global when one was supplied and otherwise falls back to GlobalsShared.
' Dispose clears that per-instance reference.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Windows
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Helpers

Imports FENRIZA.Shared
Imports FENRIZA.Shared.Helpers
Imports FENRIZA.Shared.LINQ

Imports CourtConstants.Constants
Imports CourtDataLayer
Imports CourtDataLayer.BrokenRuleCodes


' --- COLLECTION CLASS -----------------------------------
<Serializable(), _
     FENRIZATableInfo("tblRole", "Stores information for the security roles defined for the application.", ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRole", CollectionClassName:="cRoles", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
     Description("Collection of cRole objects for tblRole Table - Stores information for the security roles defined for the application.")> _
Public MustInherit Class cBaseRoles
  Inherits FENRIZABaseClassCollection(Of cRole)


  '-----------------------------------------------------------------------------------
  '   Define global variables
  '-----------------------------------------------------------------------------------
  Protected _GlobalClass As cGlobal = Nothing


  ''' <summary>
  ''' Get the static global class based on the GLOBALPOINTER constant
  ''' </summary>
  ''' <remarks>This is "hidden" behind publicly available class properties</remarks>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A stored global exists only when the constructor received one that differs from
      ' GlobalsShared, so every other instance resolves to the shared global.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

  '    Default Constructor
  '-----------------------------------------------------------------------------------
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)

    ' Storing only a non-shared global keeps _GlobalClass at Nothing for the common case; passing
    ' Nothing or GlobalsShared both make GlobalClass return GlobalsShared.
    If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot GlobalsShared) Then _GlobalClass = pGlobal
    '-- Lookup tables will use the shared database, so cache the shared database to deallocate later --
    '-- The DataNavigator will pass its database reference, we can cache it to deallocate later here  --
    If (pDB IsNot DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB

    '-- Initialize the object --
    Init()

  End Sub	' New

  '    Default Constructor
  '-----------------------------------------------------------------------------------
  Public Sub New()
    ' With no database or global supplied, GlobalClass resolves to GlobalsShared; Init still runs
    ' after the base has been built.
    MyBase.New()

    '-- Initialize the object --
    Init()
  End Sub	' New

#Region "Index-Based Load & Get Methods"

  <IndexInfoItem("IX_tblRole_RoleName", "", False, False, False, "tblRole", "RoleName"), _
     Category("IndexBasedLoadBy"), _
     Description("Load a collection based on the IX_tblRole_RoleName index on the RoleName column")> _
  Public Overridable Function LoadByRoleName(ByVal pRoleName As String) As Integer
    ' The column list and table name come from the class metadata, and the role name is bound as
    ' the @RoleName parameter rather than concatenated. WITH (NOLOCK) makes SQL Server read
    ' without taking shared locks.
    Dim sCmd As String = "" + _
                                   "SELECT " + GetCSVListofDBFields() + " " + _
                                   "FROM " + GetTableName + " WITH (NOLOCK) " + _
                                   "WHERE RoleName = @RoleName"


    ' The command is built on this collection's database, so the query runs against whichever
    ' database the constructor handed to the base.
    Dim oCommand As DbCommand = _DB.GetCommand(sCmd)
    oCommand.Parameters.Add(_DB.Param("@RoleName", pRoleName))

    ' The integer returned by the base Load is passed straight back to the caller.
    Dim iReturnValue As Integer = Load(oCommand)

    oCommand.Dispose()
    Return iReturnValue

  End Function

  <IndexInfoItem("PK_tblRole", "", True, True, True, "tblRole", "RoleID"), _
     Category("IndexBasedLoadBy"), _
     Description("Load a collection based on the PK_tblRole index on the RoleID column (PRIMARY KEY)")> _
  Public Overridable Function LoadByRoleID(ByVal pRoleID As Integer) As Integer
    ' This uses the same query shape as LoadByRoleName but filters on the primary key, so at most
    ' one row can match.
    Dim sCmd As String = "" + _
                                   "SELECT " + GetCSVListofDBFields() + " " + _
                                   "FROM " + GetTableName + " WITH (NOLOCK) " + _
                                   "WHERE RoleID = @RoleID"


    Dim oCommand As DbCommand = _DB.GetCommand(sCmd)
    oCommand.Parameters.Add(_DB.Param("@RoleID", pRoleID))

    Dim iReturnValue As Integer = Load(oCommand)

    ' The command is disposed only after Load has consumed it, and then Load's result is returned.
    oCommand.Dispose()
    Return iReturnValue

  End Function

  <Category("IndexBasedGetBy"), _
  Description("Get an object in this collection based on the IX_tblRole_RoleName index on the RoleName column")> _
  Public Overridable Function GetByRoleName(ByVal pRoleName As String) As cRole
    ' This searches only objects already in the collection and does not query the database. The
    ' comparison ignores case, so "admin" matches "Admin". It returns the first match, or Nothing
    ' when none matches.
    Return Me.Where(Function(x) String.Compare(x.RoleName, pRoleName, True) = 0).FirstOrDefault
  End Function

  <Category("IndexBasedGetBy"), _
  Description("Get an object in this collection based on the PK_tblRole index on the RoleID column (PRIMARY KEY)")> _
  Public Overridable Function GetByRoleID(ByVal pRoleID As Integer) As cRole
    ' This is an in-memory search of loaded items only; it returns Nothing unless LoadByRoleID or
    ' another load has already brought that role in.
    Return Me.Where(Function(x) x.RoleID = pRoleID).FirstOrDefault
  End Function

#End Region

#Region "CodeTable Related Methods"


#End Region ' CodeTable Related Methods

#Region "Class Framework Generated"

  '-----------------------------------------------------------------------------------
  ' Dispose()
  '
  ' Description:	Perform clean-up and set references to Nothing
  '-----------------------------------------------------------------------------------
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    ' Base cleanup runs first. Clearing _GlobalClass afterwards means GlobalClass then returns
    ' GlobalsShared instead of the disposed instance's own global.
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing    ' <----- CLASS GRAPH CONNECTION

  End Sub 'Dispose

#End Region

End Class
