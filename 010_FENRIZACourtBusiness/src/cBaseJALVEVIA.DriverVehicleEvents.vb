' Declares public change-notification events for the driver's identity, address, licence and
' vehicle fields of a MustInherit class spread over partial files. Each event uses the plain
' EventHandler signature, so a subscriber learns only which event fired and from which sender, and
' must read the current value back from that object. The ComponentModel Category and Description
' attributes group all these events under one heading in designers and property grids. Visual
' Basic allows RaiseEvent for them only inside cBaseJALVEVIA itself, so derived classes cannot
' raise them directly.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel


Partial Public MustInherit Class cBaseJALVEVIA
  Inherits FENRIZABaseClassItem

#Region " Events "

  ''' <summary>
  ''' The doubled quotes inside each Description string are Visual Basic's escape for a literal
  ''' quote mark, so the designer shows the property name quoted; the trailing underscore carries
  ''' the attribute onto the event line below.
  ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverMiddleName"" property changes.")> _
  Public Event DriverMiddleNameChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverLastName"" property changes.")> _
  Public Event DriverLastNameChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverSuffix"" property changes.")> _
  Public Event DriverSuffixChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""StreetAddress"" property changes.")> _
  Public Event StreetAddressChanged As EventHandler
  ''' <summary>
  ''' This flag has its own event, separate from the street, city, state and zip events around it,
  ''' so code that reacts to both the flag and the address parts must subscribe to each event
  ''' individually.
  ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""AddressDiffThanDriverLicense"" property changes.")> _
  Public Event AddressDiffThanDriverLicenseChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""City"" property changes.")> _
  Public Event CityChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""StateofDriversAddress"" property changes.")> _
  Public Event StateofDriversAddressChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""ZipCode"" property changes.")> _
  Public Event ZipCodeChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""Telephone"" property changes.")> _
  Public Event TelephoneChanged As EventHandler
  ''' <summary>
  ''' EventArgs carries no previous value, so a handler that needs to compare the old and new
  ''' BirthDate has to keep its own copy of the earlier value.
  ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""BirthDate"" property changes.")> _
  Public Event BirthDateChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""Race"" property changes.")> _
  Public Event RaceChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""Sex"" property changes.")> _
  Public Event SexChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""Height"" property changes.")> _
  Public Event HeightChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverLicenseNumber"" property changes.")> _
  Public Event DriverLicenseNumberChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverLicenseState"" property changes.")> _
  Public Event DriverLicenseStateChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverLicenseClass"" property changes.")> _
  Public Event DriverLicenseClassChanged As EventHandler
  ''' <summary>
  ''' The licence fields from DriverLicenseNumber to DriverLicenseExpireYear each notify on their
  ''' own; a handler wanting the whole licence must read every property from the sender.
  ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""DriverLicenseExpireYear"" property changes.")> _
  Public Event DriverLicenseExpireYearChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""CommercialVehicleCode"" property changes.")> _
  Public Event CommercialVehicleCodeChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleYear"" property changes.")> _
  Public Event VehicleYearChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleMake"" property changes.")> _
  Public Event VehicleMakeChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleStyle"" property changes.")> _
  Public Event VehicleStyleChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleColor"" property changes.")> _
  Public Event VehicleColorChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""HazardousMaterials"" property changes.")> _
  Public Event HazardousMaterialsChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleTagNumber"" property changes.")> _
  Public Event VehicleTagNumberChanged As EventHandler
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleTrailerTagNumber"" property changes.")> _
  Public Event VehicleTrailerTagNumberChanged As EventHandler
  ''' <summary>
  ''' Any new field event should keep the same Category text, or property grids will list it under a
  ''' different heading from the rest.
  ''' </summary>
  <Category("Field Change Events"), Description("Event fired when the value in the ""VehicleState"" property changes.")> _
  Public Event VehicleStateChanged As EventHandler
#End Region

End Class
