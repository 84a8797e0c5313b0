' Part of an abstract record class that picks which global settings and database an instance uses,
' resets its state through Init, exposes the record key as ID and declares change events for its
' fields. Both constructors end with Init. An instance keeps its own globals only when given ones
' other than the shared default; otherwise GlobalClass returns the shared object on every read.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Interfaces
Imports System.ComponentModel


Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZABaseClassItem

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An empty private field means the shared globals, read at call time, so a later
            ' change to CourtDataLayer.GlobalsShared changes the result.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared object itself leaves the field empty.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' In other cases _DB_ keeps whatever the base constructor left.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB 'Always default to the Current Database
        Init()
    End Sub

    Public Sub New()
        ' With no arguments, GlobalClass falls back to the shared globals.
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' The flag is cleared after base Init, so any value the base sets is overridden.
        _HasChildTable = False
    End Sub

    <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentFHPs() As cFHPs
        Get
            ' CType throws if the parent collection is another type; a Nothing parent gives
            ' Nothing.
            Return CType(ParentCollection, cFHPs)
        End Get
    End Property

    Public Overrides Property ID() As Integer
        Get
            Return _FHPID
        End Get
        Set(value As Integer)
            ' The setter writes the backing field directly and raises no FHPIDChanged event.
            _FHPID = value
        End Set
    End Property

    <Category("Field Change Events"), Description("Event fired when the value in the ""FHPID"" property changes.")> Public Event FHPIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""UpdateType"" property changes.")> Public Event UpdateTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CitationNumber"" property changes.")> Public Event CitationNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CheckDigit"" property changes.")> Public Event CheckDigitChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CountyNumber"" property changes.")> Public Event CountyNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""JurisdictionNumber"" property changes.")> Public Event JurisdictionNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CityName"" property changes.")> Public Event CityNameChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""IssueAgencyType"" property changes.")> Public Event IssueAgencyTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""IssueAgencyCode"" property changes.")> Public Event IssueAgencyCodeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""IssueAgencyName"" property changes.")> Public Event IssueAgencyNameChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DayofWeek"" property changes.")> Public Event DayofWeekChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OffenseDate"" property changes.")> Public Event OffenseDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OffenseTime"" property changes.")> Public Event OffenseTimeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OffenseTimeAMPM"" property changes.")> Public Event OffenseTimeAMPMChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DriverFirstName"" property changes.")> Public Event DriverFirstNameChanged As EventHandler
End Class
