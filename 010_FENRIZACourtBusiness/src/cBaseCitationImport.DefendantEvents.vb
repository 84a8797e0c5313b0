' Declares the change-notification events for the officer, defendant identity, address, physical
' description, license and vehicle fields of the citation import base class, as one part of a
' partial MustInherit class whose other parts share them. Every event uses the plain EventHandler
' signature and carries Description and Category attributes from System.ComponentModel, so
' designers and property grids list them together under "Field Change Events" with that help text.
' Subscribers attach with AddHandler or WithEvents, but in Visual Basic only code inside
' cBaseCitationImport itself, in any of its partial parts, can raise them with RaiseEvent, so
' subclasses cannot fire them directly.
Imports System.ComponentModel
Imports FENRIZA.Core
Imports FENRIZA.Core.Extensions
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Clients
Imports FENRIZA.SharedRemoting.Collections
Imports FENRIZA.SharedRemoting.DateTimeEx
Imports FENRIZA.SharedRemoting.Entities
Imports FENRIZA.SharedRemoting.Extensions
Imports FENRIZA.SharedRemoting.Interfaces

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Each event name is a field name with Changed appended and is typed EventHandler, which is
    ''' the pattern System.ComponentModel's reflection-based property descriptors look for when
    ''' pairing a property with its change event; renaming one side without the other drops that
    ''' pairing for data binding.
    ''' </summary>
    <Description("Event fired when the value in the ""OfficerMiddleName"" property changes."), Category("Field Change Events")>
    Public Event OfficerMiddleNameChanged As EventHandler

    <Description("Event fired when the value in the ""OfficerLastName"" property changes."), Category("Field Change Events")>
    Public Event OfficerLastNameChanged As EventHandler

    ''' <summary>
    ''' Events are independent delegates, so a handler on OfficerNameChanged is called only when
    ''' this event is raised, and code that wants every officer name change must subscribe to each
    ''' of the officer events separately.
    ''' </summary>
    <Description("Event fired when the value in the ""OfficerName"" property changes."), Category("Field Change Events")>
    Public Event OfficerNameChanged As EventHandler

    <Description("Event fired when the value in the ""FirstName"" property changes."), Category("Field Change Events")>
    Public Event FirstNameChanged As EventHandler

    <Description("Event fired when the value in the ""MiddleName"" property changes."), Category("Field Change Events")>
    Public Event MiddleNameChanged As EventHandler

    <Description("Event fired when the value in the ""LastName"" property changes."), Category("Field Change Events")>
    Public Event LastNameChanged As EventHandler

    <Description("Event fired when the value in the ""Suffix"" property changes."), Category("Field Change Events")>
    Public Event SuffixChanged As EventHandler

    <Description("Event fired when the value in the ""Address1"" property changes."), Category("Field Change Events")>
    Public Event Address1Changed As EventHandler

    <Description("Event fired when the value in the ""City"" property changes."), Category("Field Change Events")>
    Public Event CityChanged As EventHandler

    <Description("Event fired when the value in the ""State"" property changes."), Category("Field Change Events")>
    Public Event StateChanged As EventHandler

    <Description("Event fired when the value in the ""Zip"" property changes."), Category("Field Change Events")>
    Public Event ZipChanged As EventHandler

    <Description("Event fired when the value in the ""Gender"" property changes."), Category("Field Change Events")>
    Public Event GenderChanged As EventHandler

    <Description("Event fired when the value in the ""Race"" property changes."), Category("Field Change Events")>
    Public Event RaceChanged As EventHandler

    ''' <summary>
    ''' The doubled quotes in the Description string are Visual Basic escapes, so the help text
    ''' shown reads with the property name in single quotation marks, for example "DOB" rather than
    ''' ""DOB"".
    ''' </summary>
    <Description("Event fired when the value in the ""DOB"" property changes."), Category("Field Change Events")>
    Public Event DOBChanged As EventHandler

    <Description("Event fired when the value in the ""SSN"" property changes."), Category("Field Change Events")>
    Public Event SSNChanged As EventHandler

    <Description("Event fired when the value in the ""Height"" property changes."), Category("Field Change Events")>
    Public Event HeightChanged As EventHandler

    <Description("Event fired when the value in the ""Weight"" property changes."), Category("Field Change Events")>
    Public Event WeightChanged As EventHandler

    <Description("Event fired when the value in the ""EyeColor"" property changes."), Category("Field Change Events")>
    Public Event EyeColorChanged As EventHandler

    <Description("Event fired when the value in the ""HairColor"" property changes."), Category("Field Change Events")>
    Public Event HairColorChanged As EventHandler

    ''' <summary>
    ''' The event name keeps the property name InPossOfLicense exactly, because the Changed pairing
    ''' is by exact name and the Description text quotes that same name.
    ''' </summary>
    <Description("Event fired when the value in the ""InPossOfLicense"" property changes."), Category("Field Change Events")>
    Public Event InPossOfLicenseChanged As EventHandler

    <Description("Event fired when the value in the ""DriversLicenseState"" property changes."), Category("Field Change Events")>
    Public Event DriversLicenseStateChanged As EventHandler

    <Description("Event fired when the value in the ""DriversLicenseNumber"" property changes."), Category("Field Change Events")>
    Public Event DriversLicenseNumberChanged As EventHandler

    <Description("Event fired when the value in the ""DriversLicenseClass"" property changes."), Category("Field Change Events")>
    Public Event DriversLicenseClassChanged As EventHandler

    <Description("Event fired when the value in the ""VehicleType"" property changes."), Category("Field Change Events")>
    Public Event VehicleTypeChanged As EventHandler

    <Description("Event fired when the value in the ""HazardousMaterials"" property changes."), Category("Field Change Events")>
    Public Event HazardousMaterialsChanged As EventHandler

    ''' <summary>
    ''' A new field event should follow the same shape, with the attribute pair using the Field
    ''' Change Events category so it groups with the rest, then a Public Event of type EventHandler
    ''' named after its property.
    ''' </summary>
    <Description("Event fired when the value in the ""VehicleYear"" property changes."), Category("Field Change Events")>
    Public Event VehicleYearChanged As EventHandler

End Class
