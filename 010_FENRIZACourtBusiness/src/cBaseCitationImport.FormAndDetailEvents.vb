' Declares a change-notification event for each listed field of the partial citation-import row
' class. Every event uses the standard EventHandler type, so handlers receive the sender and an
' EventArgs. The Description and Category attributes carry text that designers and property grids
' display, and they group all of these events under one "Field Change Events" heading. Each event
' is named as its property name plus "Changed", which is the pattern .NET component-model data
' binding looks for when it decides whether a property reports its own changes. Importing
' HttpUtility as a type lets its shared members be called without qualification in this code.
Imports System.Web.HttpUtility
Imports System.Linq.Dynamic
Imports FENRIZA.Utilities
Imports FENRIZA.FTP
Imports FENRIZA.Interfaces

#Region "Generated Code"

''' <Summary>
''' Citations being imported are tracked in this table - Individual Row Class for the tblCitationImport Table
''' </Summary>
Partial Public MustInherit Class cBaseCitationImport
    Inherits Global.FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' These are field-like events, so only code inside cBaseCitationImport, in any of its partial
    ''' parts, can use RaiseEvent on them. Subclasses of this MustInherit class cannot raise them
    ''' directly. Handlers attach with AddHandler, or through a WithEvents variable with Handles.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""StateStatuteInd"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event StateStatuteIndChanged As System.EventHandler
    ''' <summary>
    ''' If a property is renamed and its matching event here is not, the "Changed" naming link
    ''' breaks, and bound controls stop learning of that property's changes through this event.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CourtCity"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event CourtCityChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CourtState"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event CourtStateChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CourtZip"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event CourtZipChanged As System.EventHandler
    ''' <summary>
    ''' The doubled quotes inside each Description string are VB's escape for a literal quotation
    ''' mark, so the displayed text shows the property name in quotes, for example "BAL08OrAbove".
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""BAL08OrAbove"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event BAL08OrAboveChanged As System.EventHandler
    ''' <summary>
    ''' While an event has no subscribers its delegate is Nothing, and VB's RaiseEvent does nothing
    ''' in that case, so raising StatusChanged before anyone subscribes throws no error.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""Status"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event StatusChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""FormVersion"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event FormVersionChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""LaserInfo1"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event LaserInfo1Changed As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""LaserInfo2"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event LaserInfo2Changed As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""OfficerComments"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event OfficerCommentsChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""Misc"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event MiscChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CaseFacts"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event CaseFactsChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""OfficerNotes"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event OfficerNotesChanged As System.EventHandler
    ''' <summary>
    ''' AddCitDetailsChanged and CitDetailsChanged are separate events, so a handler attached to one
    ''' does not hear changes to the other.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""AddCitDetails"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event AddCitDetailsChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""Citation"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event CitationChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""CitDetails"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event CitDetailsChanged As System.EventHandler
    ''' <summary>
    ''' GPSLatitude and GPSLongitude report changes independently. Code that needs both coordinates
    ''' must subscribe to both events, and it cannot rely on any order between them.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""GPSLatitude"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event GPSLatitudeChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""GPSLongitude"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event GPSLongitudeChanged As System.EventHandler
    ''' <summary>
    ''' The two signature-file events are likewise independent, so a listener for signature changes
    ''' needs a handler on each.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""DefendantSignatureFile"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event DefendantSignatureFileChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""OfficerSignatureFile"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event OfficerSignatureFileChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""Motorcycle"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event MotorcycleChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""SixteenPassengerVehicle"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event SixteenPassengerVehicleChanged As System.EventHandler
    ''' <summary>
    ''' Each declaration also creates a hidden backing delegate field holding the subscriber list,
    ''' so adding an event here adds per-instance state to every row object.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""OfficerReExam"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event OfficerReExamChanged As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""DUIPassengerUnder18"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event DUIPassengerUnder18Changed As System.EventHandler
    <Global.System.ComponentModel.Description("Event fired when the value in the ""SpeedMeasuringDevice"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event SpeedMeasuringDeviceChanged As System.EventHandler
    ''' <summary>
    ''' Each subscription stores a reference to the handler's target inside this object. A
    ''' long-lived row therefore keeps short-lived listeners reachable until they call
    ''' RemoveHandler.
    ''' </summary>
    <Global.System.ComponentModel.Description("Event fired when the value in the ""DLSeized"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> Public Event DLSeizedChanged As System.EventHandler

End Class

#End Region
