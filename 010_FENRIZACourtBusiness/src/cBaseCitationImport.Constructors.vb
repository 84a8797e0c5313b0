' Defines the shared base for citation import business objects, with its construction, access to
' globals, the parent collection link, the integer ID and per-field change events. Both
' constructors end in Init, which runs the base initialisation and then marks the item as having
' no child table. Globals and database are kept locally only when the caller supplies an object
' other than the CourtDataLayer shared instance. Otherwise GlobalClass falls back to the shared
' globals each time it is read.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Constants.Court.DataLayer

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless the constructor received a non-shared globals object; Nothing means
    ''' GlobalClass should use CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#Region "Common Routines"

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' The shared globals are read when the property is read, not captured, so an object
            ' built without its own globals always sees whatever CourtDataLayer.GlobalsShared
            ' holds at that moment.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' A Constructor that allows a business object to be created based on the information passed to it, making it easy to create with child objects properly referenced
    ''' </summary>
    ''' <param name="pDB">A fenrizaDataBase object that contains the proper connection to the database</param>
    ''' <param name="pGlobal">Usually a Globals Object that will hold pertinate values to share within the code with the user, login and if we want to show messages or turn on / off notification</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing the shared globals object, or Nothing, leaves _GlobalClass empty, so both cases
        ' behave the same through the fallback in GlobalClass.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The base constructor has already received pDB; _DB_ is set here as well only for a
        ' non-null database that is not CourtDataLayer.DataBaseShared.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after the globals and database fields are set, so overrides of Init can
        ' already use GlobalClass.
        Init()
    End Sub

    ''' <summary>
    ''' A Constructor that can be used to create a new item
    ''' </summary>
    Public Sub New()
        ' No database or globals are supplied here, so GlobalClass resolves to the shared globals.
        Init()
    End Sub

    ''' <summary>
    ''' Init is overridable and is called from both constructors, so a derived override runs before
    ''' the derived class's own constructor body.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so this value wins over anything the base initialisation assigns.
        _HasChildTable = False
    End Sub

#End Region

#Region "Handle Parent Link - Merged Code"

    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCitationImports() As cCitationImports
        Get
            ' CType turns a Nothing parent into Nothing, but throws if ParentCollection holds an
            ' object that cannot convert to cCitationImports.
            Return CType(ParentCollection, cCitationImports)
        End Get
    End Property

#End Region

#Region "Handle Public Properties - Merged Code"

    ''' <summary>
    ''' ID maps directly onto _CitationImportID; this setter raises no change event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CitationImportID
        End Get
        Set(ByVal value As Integer)
            _CitationImportID = value
        End Set
    End Property

    ''' <summary>
    ''' Each change event uses the plain EventHandler signature, so handlers receive the sender and
    ''' EventArgs but neither the old nor the new value.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CitationImportID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CitationImportIDChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CitationNumber"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CitationNumberChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ViolationCountyName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ViolationCountyNameChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ViolationCityName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ViolationCityNameChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CitationDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CitationDateChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ViolationDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ViolationDateChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Agency"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event AgencyChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""OfficerBadgeNumber"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event OfficerBadgeNumberChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Officer2IDNumber"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer2IDNumberChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Officer2Name"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer2NameChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Officer3IDNumber"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer3IDNumberChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Officer3Name"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event Officer3NameChanged As System.EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""OfficerFirstName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event OfficerFirstNameChanged As System.EventHandler

#End Region

End Class
