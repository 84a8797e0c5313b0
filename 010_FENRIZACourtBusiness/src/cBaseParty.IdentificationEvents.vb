' Declares the change-notification events for a party's identification, licensing,
' physical-description, contact and linkage fields, as part of the cBaseParty definition. Each is
' a plain System.EventHandler, so subscribers get only the sender and EventArgs, with no old or
' new value, and must read the current value from the sender. The Category and Description
' attributes from System.ComponentModel group and label these events in a designer's property
' grid. Because the class is MustInherit, handlers attach to instances of derived party classes.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

Partial Public MustInherit Class cBaseParty
	Inherits FENRIZABaseClassItem

#Region "Event Declarations"

	''' <summary>
	''' The name follows the property-name-plus-"Changed" pattern that .NET component data binding
	''' uses to detect changes to a property of that name, so renaming the event or the property
	''' without the other breaks that link.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""DriversLicenseNumber"" property changes.")>
	Public Event DriversLicenseNumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""DriversLicenseState"" property changes.")>
	Public Event DriversLicenseStateChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""DriversLicenseClass"" property changes.")>
	Public Event DriversLicenseClassChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""DriversLicenseExpirationYear"" property changes.")>
	Public Event DriversLicenseExpirationYearChanged As System.EventHandler
	''' <summary>
	''' Doubled quotes are how Visual Basic embeds a literal quote character, so the property name
	''' shows quoted in the designer text.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""DLOverride"" property changes.")>
	Public Event DLOverrideChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""Height"" property changes.")>
	Public Event HeightChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""Weight"" property changes.")>
	Public Event WeightChanged As System.EventHandler
	''' <summary>
	''' Every event in this region uses the same Category text; a differing string would split that
	''' event into its own group in the property grid.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""IdentifyingCharacteristics"" property changes.")>
	Public Event IdentifyingCharacteristicsChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""Race"" property changes.")>
	Public Event RaceChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CountryOfBirth"" property changes.")>
	Public Event CountryOfBirthChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CountryOfCitizenship"" property changes.")>
	Public Event CountryOfCitizenshipChanged As System.EventHandler
	''' <summary>
	''' An attribute applies only to the declaration right after it, so a new field event needs both
	''' its attribute line and its event line together.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""USCitizen"" property changes.")>
	Public Event USCitizenChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""NeedsInterpreterLanguage"" property changes.")>
	Public Event NeedsInterpreterLanguageChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""StateIDNumber"" property changes.")>
	Public Event StateIDNumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""DOCNumber"" property changes.")>
	Public Event DOCNumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""FBINumber"" property changes.")>
	Public Event FBINumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""BarNumber"" property changes.")>
	Public Event BarNumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ORINumber"" property changes.")>
	Public Event ORINumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""BadgeNumber"" property changes.")>
	Public Event BadgeNumberChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""Comments"" property changes.")>
	Public Event CommentsChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""EMailAddress"" property changes.")>
	Public Event EMailAddressChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ContactName"" property changes.")>
	Public Event ContactNameChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""SignatureFile"" property changes.")>
	Public Event SignatureFileChanged As System.EventHandler
	''' <summary>
	''' Any holder of a reference can add or remove handlers, but only code in cBaseParty itself can
	''' RaiseEvent this or any other event here; derived classes cannot raise it directly.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""DefaultParentPartyID"" property changes.")>
	Public Event DefaultParentPartyIDChanged As System.EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""MergedToPartyID"" property changes.")>
	Public Event MergedToPartyIDChanged As System.EventHandler
	''' <summary>
	''' Handlers run synchronously on the raising thread, so a slow or throwing subscriber delays or
	''' interrupts whatever operation raises the event.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""UserLogin"" property changes.")>
	Public Event UserLoginChanged As System.EventHandler
#End Region

End Class
