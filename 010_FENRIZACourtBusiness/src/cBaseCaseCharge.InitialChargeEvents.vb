' Declares one public change-notification event for each of the abstract charge class's fields.
' The fields cover arrest and citation data, the charge phase, the set bond amount, and two
' parallel groups of Initial and Prosecutor charge details. Each event carries Description and
' Category attributes from System.ComponentModel, so designers and property grids show them
' together under one heading with a readable caption. The events use the plain EventHandler
' delegate and pass no old or new value.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

''' <summary>
''' The trailing underscore continues the attribute line onto the event declaration, which ties the
''' attributes to that event; without it the attributes would be detached. Each event is named after
''' its property plus Changed and uses the EventHandler type. TypeDescriptor-based data binding
''' looks for exactly that pattern to learn that a property of that name changed, so renaming either
''' side or changing the delegate type stops that notification.
''' </summary>
<Description("Event fired when the value in the ""ArrestDate"" property changes."), Category("Field Change Events")> _
Public Event ArrestDateChanged As EventHandler

<Description("Event fired when the value in the ""ArrestingAgencyID"" property changes."), Category("Field Change Events")> _
Public Event ArrestingAgencyIDChanged As EventHandler

<Description("Event fired when the value in the ""ArrestingCaseNumber"" property changes."), Category("Field Change Events")> _
Public Event ArrestingCaseNumberChanged As EventHandler

<Description("Event fired when the value in the ""OBTSNumber"" property changes."), Category("Field Change Events")> _
Public Event OBTSNumberChanged As EventHandler

<Description("Event fired when the value in the ""CitationID"" property changes."), Category("Field Change Events")> _
Public Event CitationIDChanged As EventHandler

<Description("Event fired when the value in the ""StatuteID"" property changes."), Category("Field Change Events")> _
Public Event StatuteIDChanged As EventHandler

''' <summary>
''' A handler gets only sender and EventArgs, so it must read ChargePhase from the sender to learn
''' the new value.
''' </summary>
<Description("Event fired when the value in the ""ChargePhase"" property changes."), Category("Field Change Events")> _
Public Event ChargePhaseChanged As EventHandler

<Description("Event fired when the value in the ""SetBondAmount"" property changes."), Category("Field Change Events")> _
Public Event SetBondAmountChanged As EventHandler

''' <summary>
''' The Initial events from here through InitialOffenseActivityChanged form one group. Each one is
''' subscribed separately, and a handler attached to one is not told about changes to the others.
''' </summary>
<Description("Event fired when the value in the ""InitialSequenceNumber"" property changes."), Category("Field Change Events")> _
Public Event InitialSequenceNumberChanged As EventHandler

<Description("Event fired when the value in the ""InitialStatuteID"" property changes."), Category("Field Change Events")> _
Public Event InitialStatuteIDChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeStatus"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeStatusChanged As EventHandler

<Description("Event fired when the value in the ""InitialDrugType"" property changes."), Category("Field Change Events")> _
Public Event InitialDrugTypeChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeWeapons"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeWeaponsChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeRange"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeRangeChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeAmount"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeAmountChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeUnit"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeUnitChanged As EventHandler

<Description("Event fired when the value in the ""InitialStatuteDescription"" property changes."), Category("Field Change Events")> _
Public Event InitialStatuteDescriptionChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeLevel"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeLevelChanged As EventHandler

<Description("Event fired when the value in the ""InitialChargeDegree"" property changes."), Category("Field Change Events")> _
Public Event InitialChargeDegreeChanged As EventHandler

<Description("Event fired when the value in the ""InitialGeneralOffenseCharacter"" property changes."), Category("Field Change Events")> _
Public Event InitialGeneralOffenseCharacterChanged As EventHandler

<Description("Event fired when the value in the ""InitialOffenseActivity"" property changes."), Category("Field Change Events")> _
Public Event InitialOffenseActivityChanged As EventHandler

''' <summary>
''' The Prosecutor group repeats the first four Initial events: sequence number, statute ID, charge
''' status and drug type, each with its own event.
''' </summary>
<Description("Event fired when the value in the ""ProsecutorSequenceNumber"" property changes."), Category("Field Change Events")> _
Public Event ProsecutorSequenceNumberChanged As EventHandler

<Description("Event fired when the value in the ""ProsecutorStatuteID"" property changes."), Category("Field Change Events")> _
Public Event ProsecutorStatuteIDChanged As EventHandler

<Description("Event fired when the value in the ""ProsecutorChargeStatus"" property changes."), Category("Field Change Events")> _
Public Event ProsecutorChargeStatusChanged As EventHandler

''' <summary>
''' A property grid places events under the same heading only when their Category text matches
''' exactly, so a different spelling here would create a separate group.
''' </summary>
<Description("Event fired when the value in the ""ProsecutorDrugType"" property changes."), Category("Field Change Events")> _
Public Event ProsecutorDrugTypeChanged As EventHandler

End Class
