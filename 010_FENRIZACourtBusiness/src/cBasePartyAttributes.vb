Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

''' <summary>
''' Collection of cPartyAttribute objects for tblPartyAttribute Table - Additional fields available to be customized for tracking additional case information.
''' </summary>
''' <remarks>Base Class Partial - DO NOT MODIFY THIS FILE!  Add files with same name but with prefix of 'c', example: cBasePartyAttributes.vb => cPartyAttributes.vb</remarks>
<Serializable(), _
FENRIZATableInfo("tblPartyAttribute", _
"Additional fields available to be customized for tracking additional case information.", _
FENRIZATableInfo.eClassType.IsObject, FENRIZATableInfo.eCollectionOrItem.IsCollection, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cPartyAttribute", CollectionClassName:="cPartyAttributes", HasGlobalPointer:=True, _
IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cPartyAttribute objects for tblPartyAttribute Table - Additional fields available to be customized for tracking additional case information.")> _
Public MustInherit Class cBasePartyAttributes
    Inherits FENRIZABaseClassCollection(Of cPartyAttribute)

#Region "Setup and Collection Level Properties that are available"

    ''' <summary>
    ''' Returns Global Class that this collection is tied to (may return nothing in some cases!)
    ''' </summary>
    ''' <value>Global Class</value>
    ''' <returns>Global Class</returns>
    ''' <remarks>Returns Global Class that this collection is tied to (may return nothing in some cases!)</remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The stored global wins when the constructor kept one. Otherwise the getter falls
            ' back to the shared global on every call, so the result can still be Nothing.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared()
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing when the constructor received Nothing or the shared global itself, so
    ''' GlobalClass follows the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Constructor - Must initalize with a pointer to the database that will be used and the global class
    ''' </summary>
    ''' <param name="pDB">Point to Database</param>
    ''' <param name="pGlobal">Global Object, pass Nothing if NA</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        'don't want the base level Global Set always incase it has been designed to use a child instance of a global
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared() Then Me._GlobalClass = pGlobal
        'We can't set just this connection/db pointer when sharing a db connection directory/db instance.  - This class assumes the base level pointer is what we want to use.
        If pDB IsNot DataBaseShared() AndAlso pDB IsNot Nothing Then Me._DB_ = pDB
        ' Init runs only after the database and global pointers are settled, so it sees the
        ' chosen instances.
        Init()
    End Sub

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'DO NOT use this class directly.  It is designed to be inherited by cPartyAttributes
        MyBase.New()

        'Add any collection specific properties or functionality here (which is not record specific!)
        'see Collection Class for additional functionality and properties you can add.
        Init()

    End Sub

#End Region

#Region "Code used to load a collection of cPartyAttribute objects"

    ''' <summary>
    ''' Load a collection based on the PK_tblPartyAttribute index on the PartyAttributeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pPartyAttributeID"></param>
    ''' <returns>Count of records loaded into collection</returns>
    ''' <remarks>Based on the following SQL Index: PK_tblPartyAttribute</remarks>
    <IndexInfoItem("PK_tblPartyAttribute", "", True, True, True, "tblPartyAttribute", "PartyAttributeID"), _
    Description("Load a collection based on the PK_tblPartyAttribute index on the PartyAttributeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPartyAttributeID(ByVal pPartyAttributeID As Integer) As Integer
        ' Only the ID is bound as a parameter; the field list and table name come from this
        ' class. WITH (NOLOCK) reads without shared locks, so rows from uncommitted
        ' transactions can be returned.
        Dim pSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyAttributeID = @PartyAttributeID"
        Dim pCmdD As Common.DbCommand = Me._DB.GetCommand(pSQL)
        Try
            pCmdD.Parameters.Add(Me._DB.Param("@PartyAttributeID", pPartyAttributeID))
            ' Assigning to the function name sets the returned count. PartyAttributeID is the
            ' primary key, so the count should be 0 or 1.
            LoadByPartyAttributeID = Load(pCmdD)
        Finally
            pCmdD.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Get an object in this collection based on the PK_tblPartyAttribute index on the PartyAttributeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pPartyAttributeID"></param>
    ''' <remarks>Based on the following SQL Index: PK_tblPartyAttribute</remarks>
    <Description("Get an object in this collection based on the PK_tblPartyAttribute index on the PartyAttributeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPartyAttributeID(ByVal pPartyAttributeID As Integer) As cPartyAttribute
        ' Searches only the items already in this collection and never queries the database.
        ' Returns Nothing when no item matches, and the first match if the ID appears more
        ' than once.
        Return (From c As cPartyAttribute In Me _
        Where c.PartyAttributeID = pPartyAttributeID).FirstOrDefault()
    End Function

#End Region

#Region "Code to return parent object when this class is treated as a child of another class in XMLObjects Section"

    ''' <summary>
    ''' Only the ParentParty setter fills this. The load methods here never set it, so it is
    ''' Nothing unless the caller links a parent.
    ''' </summary>
    Protected _FKP_Party As cParty = Nothing

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>Will be nothing if not loaded as a child</value>
    ''' <returns>Will be nothing if not loaded as a child</returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), _
    ForeignKeyTable("tblPartyAttribute", "PartyID", "tblPartyAttribute", "PartyID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False)> _
    Public Overridable Property ParentParty() As cParty
        Get
            Return _FKP_Party
        End Get
        Set(ByVal value As cParty)
            ' Any value is accepted, including Nothing, with no check that it matches the
            ' items' PartyID.
            _FKP_Party = value
        End Set
    End Property

    ''' <summary>
    ''' Only the ParentPartyName setter fills this, and it stays Nothing unless a caller links a
    ''' parent name.
    ''' </summary>
    Protected _FKP_PartyName As cPartyName = Nothing

    ''' <summary>
    ''' Returns a Single cPartyName Item from tblPartyName (Links party names to parties and stores party name information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>Will be nothing if not loaded as a child</value>
    ''' <returns>Will be nothing if not loaded as a child</returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cPartyName Item from tblPartyName (Links party names to parties and stores party name information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), _
    ForeignKeyTable("tblPartyAttribute", "PartyNameID", "tblPartyAttribute", "PartyNameID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False)> _
    Public Overridable Property ParentPartyName() As cPartyName
        Get
            Return _FKP_PartyName
        End Get
        Set(ByVal value As cPartyName)
            ' Any value is accepted, including Nothing, with no check against the items'
            ' PartyNameID.
            _FKP_PartyName = value
        End Set
    End Property

#End Region

#Region "Dispose Region - Used to clear the base level pointers and clear this objects pointer (prevent memory leaks)"

    ''' <summary>
    ''' Clean up all pointers to free memory, setup variables for a call to the destructor. Called by both .Dispose and ~() (destructor)
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks>Only dispose what this object created, subobjects/references.  Use Shared Class's .clear() to delete objects this object references!</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first. The parent references below are only released, never
        ' disposed, because this collection does not own them.
        MyBase.Dispose(disposing)
        Me._FKP_Party = Nothing 'Free pointer
        Me._FKP_PartyName = Nothing 'Free pointer
        ' After this, GlobalClass returns the shared global again rather than Nothing.
        Me._GlobalClass = Nothing 'Free pointer
    End Sub

#End Region

End Class
