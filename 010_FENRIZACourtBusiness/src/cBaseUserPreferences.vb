' Abstract typed collection over the user preference table that fills itself from the database by
' indexed column filters and searches its loaded items in memory. The constructors record an
' optional database and global context, then call the base Init. Each LoadBy method builds a
' parameterized SELECT from the collection's field list and table name, hands it to the base Load
' and disposes the command. Each GetBy method searches only items already loaded, returning the
' first match or Nothing. Dispose runs the base cleanup and then drops the private global
' reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
'''Collection of cUserPreference objects for tblUserPreference Table - Court System Wide per User Preferences (Mostly Screen Positions, Most Recently Opened Cases, etc)
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblUserPreference", "Court System Wide per User Preferences (Mostly Screen Positions, Most Recently Opened Cases, etc)", _
FENRIZATableInfo.eClassType.DataClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=True, ExcludeModify:=False, SingleClassName:="cUserPreference", CollectionClassName:="cUserPreferences", _
HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cUserPreference objects for tblUserPreference Table - Court System Wide per User Preferences (Mostly Screen Positions, Most Recently Opened Cases, etc)")> _
Public MustInherit Class cBaseUserPreferences
    Inherits FENRIZABaseClassCollection(Of cUserPreference)
#Region " Public Required Methods and Variables "
    'Variables
    'None
    'Required Methods
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the context stored by the constructor when there is one, otherwise whatever
    ''' GlobalsShared holds at the time of the call. Because of this fallback, the shared case never
    ''' has to be stored privately.
    ''' </summary>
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
    ''' pGlobal is kept only when it is not Nothing and is a different object from GlobalsShared.
    ''' Passing the shared instance therefore leaves _GlobalClass as Nothing, and GlobalClass reads
    ''' through to the shared value. The database gets the same test against DataBaseShared before
    ''' it is written to _DB_. Both fields are assigned before Init is called.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso Not (pGlobal Is GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If Not (pDB Is DataBaseShared) AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        MyBase.Init()

    End Sub
    ''' <summary>
    ''' No private context or database is recorded here, so GlobalClass always falls back to
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        MyBase.Init()
    End Sub
#End Region

#Region " Public Base Class Functions "
#Region " Public Indexed Loading Functions for this Collection's DB Table "
    <Description("Load a collection based on the IX_tblUserPreference_ALL index on the UserID column")> _
    <IndexInfoItem("IX_tblUserPreference_ALL", "", False, False, False, "tblUserPreference", "UserID"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByUserID(ByVal pUserID As Integer) As Integer
        ' Only the filter value is passed as a parameter; the field list and table name are
        ' concatenated into the SQL. WITH (NOLOCK) is a SQL Server hint that reads without shared
        ' locks, so rows not yet committed can be returned. The result of Load is passed back
        ' unchanged as this function's value.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE UserID = @UserID")
        cmd.Parameters.Add(_DB.Param("@UserID", pUserID))
        LoadByUserID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblUserPreference_ElementName index on the ElementName column")> _
    <IndexInfoItem("IX_tblUserPreference_ElementName", "", False, False, False, "tblUserPreference", "ElementName"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByElementName(ByVal pElementName As String) As Integer
        ' This is the same pattern as LoadByUserID, filtered on ElementName, so it can return rows
        ' belonging to many users.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ElementName = @ElementName")
        cmd.Parameters.Add(_DB.Param("@ElementName", pElementName))
        LoadByElementName = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblUserPreference_UserID_UserPreferenceID_incl_All index on the UserID,UserPreferenceID columns")> _
    <IndexInfoItem("IX_tblUserPreference_UserID_UserPreferenceID_incl_All", "", False, False, False, "tblUserPreference", "UserID,UserPreferenceID"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByUserIDUserPreferenceID(ByVal pUserID As Integer, ByVal pUserPreferenceID As Integer) As Integer
        ' Both conditions must hold. Because UserPreferenceID is marked as the primary key, at
        ' most one row can match, and it is returned only if it belongs to pUserID.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE UserID = @UserID AND UserPreferenceID = @UserPreferenceID")
        cmd.Parameters.Add(_DB.Param("@UserID", pUserID))
        cmd.Parameters.Add(_DB.Param("@UserPreferenceID", pUserPreferenceID))
        LoadByUserIDUserPreferenceID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblUserPreference_Web_UserPreferences index on the ElementName,UserID,UserPreferenceID columns")> _
    <IndexInfoItem("IX_tblUserPreference_Web_UserPreferences", "", False, False, False, "tblUserPreference", "ElementName,UserID,UserPreferenceID"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByElementNameUserIDUserPreferenceID(ByVal pElementName As String, ByVal pUserID As Integer, ByVal pUserPreferenceID As Integer) As Integer
        ' All three values are ANDed together, so a known UserPreferenceID comes back only when
        ' its ElementName and UserID also match.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ElementName = @ElementName AND UserID = @UserID AND UserPreferenceID = @UserPreferenceID")
        cmd.Parameters.Add(_DB.Param("@ElementName", pElementName))
        cmd.Parameters.Add(_DB.Param("@UserID", pUserID))
        cmd.Parameters.Add(_DB.Param("@UserPreferenceID", pUserPreferenceID))
        LoadByElementNameUserIDUserPreferenceID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the PK_tblUserPreference index on the UserPreferenceID column (PRIMARY KEY)")> _
    <IndexInfoItem("PK_tblUserPreference", "", True, True, True, "tblUserPreference", "UserPreferenceID"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByUserPreferenceID(ByVal pUserPreferenceID As Integer) As Integer
        ' This filters on the primary key alone, so it loads zero or one row.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE UserPreferenceID = @UserPreferenceID")
        cmd.Parameters.Add(_DB.Param("@UserPreferenceID", pUserPreferenceID))
        LoadByUserPreferenceID = Load(cmd)
        cmd.Dispose()
    End Function
#End Region
#Region " Public Indexed GetBy Functions For this Table's Indexes "
    <Description("Get an object in this collection based on the IX_tblUserPreference_ALL index on the UserID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByUserID(ByVal pUserID As Integer) As cUserPreference
        ' A user can have many preference rows, but only the first one in collection order is
        ' returned. An empty collection, or one with no match, gives Nothing.
        Return (From lItem In Me Where lItem.UserID = pUserID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblUserPreference_ElementName index on the ElementName column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByElementName(ByVal pElementName As String) As cUserPreference
        ' VB's string = treats Nothing and "" as equal, so passing Nothing also matches items
        ' whose ElementName is empty.
        Return (From lItem In Me Where lItem.ElementName = pElementName).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblUserPreference_UserID_UserPreferenceID_incl_All index on the UserID,UserPreferenceID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByUserIDUserPreferenceID(ByVal pUserID As Integer, ByVal pUserPreferenceID As Integer) As cUserPreference
        ' This searches only in memory and makes no database call, so the collection must already
        ' hold the row, for example from LoadByUserIDUserPreferenceID.
        Return (From lItem In Me Where lItem.UserID = pUserID AndAlso lItem.UserPreferenceID = pUserPreferenceID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblUserPreference_Web_UserPreferences index on the ElementName,UserID,UserPreferenceID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByElementNameUserIDUserPreferenceID(ByVal pElementName As String, ByVal pUserID As Integer, ByVal pUserPreferenceID As Integer) As cUserPreference
        ' All three fields must match. If any one differs, the result is Nothing even when the
        ' UserPreferenceID exists in the collection.
        Return (From lItem In Me Where lItem.ElementName = pElementName AndAlso lItem.UserID = pUserID AndAlso lItem.UserPreferenceID = pUserPreferenceID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the PK_tblUserPreference index on the UserPreferenceID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByUserPreferenceID(ByVal pUserPreferenceID As Integer) As cUserPreference
        ' This is the in-memory primary key lookup; it returns Nothing when the item has not been
        ' loaded.
        Return (From lItem In Me Where lItem.UserPreferenceID = pUserPreferenceID).FirstOrDefault
    End Function

#End Region
    ''' <summary>
    ''' The base dispose runs first, then the private context is cleared. After that, GlobalClass
    ''' falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
