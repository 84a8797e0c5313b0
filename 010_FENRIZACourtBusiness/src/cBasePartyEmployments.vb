' Holds a typed collection of cPartyEmployment rows and ties it to a database and a global
' context. LoadByPartyEmploymentID fills the collection from a parameterized primary-key query
' through the inherited Load. GetByPartyEmploymentID then searches only the items already loaded.
' An optional ParentParty reference records the cParty the collection belongs to, and Dispose
' clears it along with the global reference.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

'''<summary>
'''Collection of cPartyEmployment objects for tblPartyEmployment Table - Stores information about the employment history for a party.
'''</summary>
<Serializable(), _
 FENRIZATableInfo("tblPartyEmployment", "Stores information about the employment history for a party.", FENRIZATableInfo.eClassType.CollectionWithDB, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyEmployment", CollectionClassName:="cPartyEmployments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cPartyEmployment objects for tblPartyEmployment Table - Stores information about the employment history for a party.")> _
Partial Public MustInherit Class cBasePartyEmployments
	Inherits FENRIZABaseClassCollection(Of cPartyEmployment)

	''' <summary>
	''' Set only when the constructor receives a global object other than GlobalsShared, so
	''' GlobalClass otherwise falls back to the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Returns a local reference to the Global Class.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return GlobalsShared
			End If
			Return _GlobalClass
		End Get
	End Property
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so the property keeps
        ' returning GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule applies to the database: only a non-null database other than
        ' DataBaseShared is stored in _DB_.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after the overrides are stored, so it sees the chosen database and global
        ' object.
        Init()
    End Sub
    ''' <summary>
    ''' Initializes all parts of this class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub


    '- Extra Index/Select Scripts
    <IndexInfoItem("PK_tblPartyEmployment", "", True, True, True, "tblPartyEmployment", "PartyEmploymentID"), _
     Description("Load a collection based on the PK_tblPartyEmployment index on the PartyEmploymentID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyEmploymentID(ByVal pPartyEmploymentID As Integer) As Integer

        ' The column list and table name come from the class's own field metadata. The ID is bound
        ' as a parameter instead of being joined into the SQL text.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyEmploymentID = @PartyEmploymentID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@PartyEmploymentID", pPartyEmploymentID))
        ' The count or result from Load is returned to the caller unchanged once the command is
        ' disposed.
        Dim RetVal As Integer = Load(cmd)
        cmd.Dispose()
        Return RetVal

    End Function
	''' <summary>
	''' Gets a single object in this collection based on the primary key
	''' </summary>
	''' <param name="pPartyEmploymentID">Unique index value</param>
    ''' <remarks>PrimaryKey Index</remarks>
    <Description("Get an object in this collection based on the PK_tblPartyEmployment index on the PartyEmploymentID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPartyEmploymentID(ByVal pPartyEmploymentID As Integer) As cPartyEmployment

		' Matches against in-memory items only and returns Nothing when none match, for example
		' after LoadByPartyEmploymentID(5) found no row.
		Return (From x In Me Where x.PartyEmploymentID = pPartyEmploymentID).FirstOrDefault()

	End Function

#Region "Foreign Key Parent"
    ''' <summary>
    ''' Stays Nothing unless a caller assigns ParentParty, as happens when the collection is loaded
    ''' as a child.
    ''' </summary>
    Protected _FKP_Party As cParty = Nothing
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblPartyEmployment", "PartyID", "tblPartyEmployment", "PartyID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Category("ForeignKeyParent")> _
    Public Overridable Property ParentParty() As cParty
        Get
            Return _FKP_Party
        End Get
        Set(ByVal value As cParty)
            _FKP_Party = value
        End Set
    End Property
#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, and then the parent and global references are released.
        MyBase.Dispose(disposing)
        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
