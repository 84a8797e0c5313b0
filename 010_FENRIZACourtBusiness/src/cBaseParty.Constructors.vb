' Provides the construction path and shared members of an abstract row class for party records.
' Both constructors run base construction first and then Init, which marks the row as owning a
' child table. The parameterised constructor also keeps a database and global object, but only
' when they differ from the shared instances. The class exposes its parent collection typed as
' cParties, maps the generic ID onto the party key, and declares one change event per field.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region " cBasePartyItem Class "

' ************************************************************************************************
''' <summary>
''' Row Class for tblParty table.  Stores party information.  Parties refer to any individual,
''' organization, entities, or angency used in the system.  Including Logins.
''' </summary>
''' <remarks>
''' <para>Table: tblParty</para>
''' <para>Description: Stores party information.  Parties refer to any individual, organization,
''' entities, or angency used in the system.  Including Logins.</para>
''' <para>Use the associated Collection Class, cParties, to maintain, create, and search for
''' rows of table, tblParty.</para>
''' </remarks>
' ************************************************************************************************
Partial Public MustInherit Class cBaseParty
    Inherits FENRIZABaseClassItem

#Region " Constructors "


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base class receives the database connection before any field of this class is
        ' assigned.
        MyBase.New(pDB) 'set up the data base connection

        ' pGlobal is kept only when it is non-null and not the same instance as GlobalsShared, so
        ' passing Nothing or GlobalsShared leaves _GlobalClass at Nothing.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: a null pDB, or one that is DataBaseShared itself,
        ' leaves _DB_ as it was after base construction.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last, so it already sees the fields assigned above.
        Init()
    End Sub

    ''' <summary>
    ''' Sets no database or global object; this instance relies only on base defaults plus Init.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' MyBase.Init runs before _HasChildTable is set, so nothing in the base initialisation can
    ''' overwrite the flag set here.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Stays Nothing unless the parameterised constructor is given a non-null object other than
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region " Parent Class "

    ' ************************************************************************************************
    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ' ************************************************************************************************
    <Browsable(False), _
     Bindable(False), _
     ListBindable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentParties() As cParties
        Get
            ' Returns the base class's parent collection exposed as cParties; the attributes above
            ' hide it from designers and data binding.
            Return MyBase.ParentCollection
        End Get
    End Property

#End Region

#Region "ID Handling"


    ''' <summary>
    ''' Gets or sets the primary id associated with this row class.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID reads _PartyID directly, so code that works through the generic ID sees the party
            ' key.
            Return _PartyID
        End Get
        Set(value As Integer)
            ' The setter writes _PartyID with no validation and does not raise PartyIDChanged.
            _PartyID = value
        End Set
    End Property
#End Region

#Region " Field Change Events "

    ''' <summary>
    ''' Each event here uses a plain EventHandler signature, so handlers learn only which field
    ''' changed, not the old or new value.
    ''' </summary>
    <Description("Event fired when the value in the ""PartyID"" property changes."), _
     Category("Field Change Events")> _
    Public Event PartyIDChanged As EventHandler

    <Description("Event fired when the value in the ""PartyCode"" property changes."), _
     Category("Field Change Events")> _
    Public Event PartyCodeChanged As EventHandler

    <Description("Event fired when the value in the ""PrimaryPartyType"" property changes."), _
     Category("Field Change Events")> _
    Public Event PrimaryPartyTypeChanged As EventHandler

    <Description("Event fired when the value in the ""PrimaryPartySubType"" property changes."), _
     Category("Field Change Events")> _
    Public Event PrimaryPartySubTypeChanged As EventHandler

    <Description("Event fired when the value in the ""Employer"" property changes."), _
     Category("Field Change Events")> _
    Public Event EmployerChanged As EventHandler

    <Description("Event fired when the value in the ""AgencyID"" property changes."), _
     Category("Field Change Events")> _
    Public Event AgencyIDChanged As EventHandler

    <Description("Event fired when the value in the ""DivisionID"" property changes."), _
     Category("Field Change Events")> _
    Public Event DivisionIDChanged As EventHandler

    <Description("Event fired when the value in the ""DepartmentID"" property changes."), _
     Category("Field Change Events")> _
    Public Event DepartmentIDChanged As EventHandler

    <Description("Event fired when the value in the ""Active"" property changes."), _
     Category("Field Change Events")> _
    Public Event ActiveChanged As EventHandler

    ''' <summary>
    ''' The date events, DOBChanged and DODChanged, follow the same per-field pattern as the others.
    ''' </summary>
    <Description("Event fired when the value in the ""DOB"" property changes."), _
     Category("Field Change Events")> _
    Public Event DOBChanged As EventHandler

    <Description("Event fired when the value in the ""DOD"" property changes."), _
     Category("Field Change Events")> _
    Public Event DODChanged As EventHandler

    <Description("Event fired when the value in the ""Gender"" property changes."), _
     Category("Field Change Events")> _
    Public Event GenderChanged As EventHandler

    <Description("Event fired when the value in the ""HairColor"" property changes."), _
     Category("Field Change Events")> _
    Public Event HairColorChanged As EventHandler

    <Description("Event fired when the value in the ""EyeColor"" property changes."), _
     Category("Field Change Events")> _
    Public Event EyeColorChanged As EventHandler

    ''' <summary>
    ''' SSNChanged fires for the SSN field like every other field event; its declaration has no
    ''' special handling.
    ''' </summary>
    <Description("Event fired when the value in the ""SSN"" property changes."), _
     Category("Field Change Events")> _
    Public Event SSNChanged As EventHandler

    ''' <summary>
    ''' ClassificationChanged is the last of the field change events declared for the party row.
    ''' </summary>
    <Description("Event fired when the value in the ""Classification"" property changes."), _
     Category("Field Change Events")> _
    Public Event ClassificationChanged As EventHandler

#End Region

End Class

#End Region
