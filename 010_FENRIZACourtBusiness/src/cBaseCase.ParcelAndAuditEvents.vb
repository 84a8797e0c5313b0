Imports System.Data.SqlClient
Imports FENRIZA.Shared
Imports FENRIZA.Shared.DataTranslation
Imports FENRIZA.Common.Interface
Imports Newtonsoft.Json

Partial Public MustInherit Class cBaseCase
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Field Change Events "
    ''' <summary>
    ''' These events use the plain EventHandler signature, so a handler receives only the sender
    ''' and an empty EventArgs. To learn the new value, it must read the property from the
    ''' sender.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""HusbandCounty"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event HusbandCountyChanged As EventHandler

    ''' <summary>
    ''' Because the class is MustInherit, every concrete case type inherits this event, but VB lets
    ''' only the declaring class, including its other Partial files, call RaiseEvent on it, so a
    ''' derived class cannot raise it directly.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""JudgeSignatureDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event JudgeSignatureDateChanged As EventHandler

    ''' <summary>
    ''' The doubled quotes inside the Description string are the VB escape for one literal quote
    ''' character, so the designer shows the property name wrapped in quotes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CountryOfMarriage"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CountryOfMarriageChanged As EventHandler

    ''' <summary>
    ''' Description and Category come from System.ComponentModel: a property grid or designer reads
    ''' them through reflection to show this text and to group the event, and they have no effect on
    ''' when, or whether, the event is raised.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ComplexCaseDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ComplexCaseDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""AutoDispositionType"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event AutoDispositionTypeChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""GeneralNotes"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event GeneralNotesChanged As EventHandler

    ''' <summary>
    ''' Subscribers attach with AddHandler or with a WithEvents variable and a Handles clause, and a
    ''' handler that is never removed keeps its subscriber reachable for as long as this case object
    ''' lives.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CertificateIssueDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CertificateIssueDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CountyHeld"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CountyHeldChanged As EventHandler

    ''' <summary>
    ''' Subscribing code binds to the event by name, so renaming any event here breaks every Handles
    ''' clause or AddHandler that refers to it, and the break shows at compile time.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ParcelID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ParcelIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LegalDescription"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event LegalDescriptionChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""StreetAddress"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event StreetAddressChanged As EventHandler

    ''' <summary>
    ''' VB events are multicast: the attached handlers run one after another on the thread that
    ''' raises the event, and an exception thrown by one handler stops the later handlers from
    ''' running.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""VerdictDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event VerdictDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""EstateTax"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event EstateTaxChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""Heirs"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event HeirsChanged As EventHandler

    ''' <summary>
    ''' SwornByOfficerID, SwornByMagistrateID and SwornByDate each have their own event, so a
    ''' subscriber that must react to any sworn-by change has to attach to all three.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SwornByOfficerID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event SwornByOfficerIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SwornByMagistrateID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event SwornByMagistrateIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SwornByDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event SwornByDateChanged As EventHandler

    ''' <summary>
    ''' The creator, create date, modifier and modify date events are declared the same way as the
    ''' data field events, and nothing in these declarations marks them read-only or sets them
    ''' apart.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentToCollectionAgencyID"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event SentToCollectionAgencyIDChanged As EventHandler

    ''' <summary>
    ''' When no handler is attached, the event's hidden delegate field is Nothing, and RaiseEvent in
    ''' VB then does nothing instead of throwing, so the class never needs a null check before
    ''' raising.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentToJACS"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event SentToJACSChanged As EventHandler

    ''' <summary>
    ''' Each event is independent, so a change that touches several properties at once may reach a
    ''' subscriber as several separate notifications, one for each affected property's event.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""RedactionNeeded"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event RedactionNeededChanged As EventHandler

    ''' <summary>
    ''' A new field event added here should follow the same pattern: the property name plus
    ''' "Changed", an EventHandler type, and the same Category string, so it matches the others
    ''' in the designer.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ForeclosureSaleAmount"" property changes."), System.ComponentModel.Category("Field Change Events")>
    Public Event ForeclosureSaleAmountChanged As EventHandler
#End Region  'Field Change Events

End Class   'cBaseCase
