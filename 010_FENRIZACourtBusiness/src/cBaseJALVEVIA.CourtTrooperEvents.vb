' Declares the change-notification events for the court appearance, arrest delivery, trooper
' identity and DUI fields of an abstract business item, kept in their own partial part of
' cBaseJALVEVIA. Each event is a plain EventHandler carrying System.ComponentModel Description and
' Category metadata, so property grids and designers list them together under "Field Change
' Events". Visual Basic lets only the declaring class raise an event, so any RaiseEvent for these
' must sit in a part of this same class and cannot be placed in a subclass.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseJALVEVIA
  Inherits FENRIZABaseClassItem

#Region " Field Change Events "

  ''' <summary>
  ''' Windows Forms data binding treats an EventHandler event named after a property plus "Changed"
  ''' as that property's change notification. Renaming one of these events, or changing its delegate
  ''' type, would stop bound controls from refreshing when the matching property changes.
  ''' </summary>
  <Description("Event fired when the value in the ""CriminalViolCourtAppRequired"" property changes."), Category("Field Change Events")>
  Public Event CriminalViolCourtAppRequiredChanged As EventHandler
  <Description("Event fired when the value in the ""InfractionCourtAppRequired"" property changes."), Category("Field Change Events")>
  Public Event InfractionCourtAppRequiredChanged As EventHandler
  <Description("Event fired when the value in the ""InfractionCourtNoAppRequired"" property changes."), Category("Field Change Events")>
  Public Event InfractionCourtNoAppRequiredChanged As EventHandler
  <Description("Event fired when the value in the ""CourtDate"" property changes."), Category("Field Change Events")>
  Public Event CourtDateChanged As EventHandler
  <Description("Event fired when the value in the ""CourtTime"" property changes."), Category("Field Change Events")>
  Public Event CourtTimeChanged As EventHandler
  ''' <summary>
  ''' The Description text is a string literal, so renaming a property does not update it and the
  ''' designer text must be edited by hand.
  ''' </summary>
  <Description("Event fired when the value in the ""CourtName"" property changes."), Category("Field Change Events")>
  Public Event CourtNameChanged As EventHandler
  <Description("Event fired when the value in the ""CourtTimeAMPM"" property changes."), Category("Field Change Events")>
  Public Event CourtTimeAMPMChanged As EventHandler
  <Description("Event fired when the value in the ""CourtAddress1"" property changes."), Category("Field Change Events")>
  Public Event CourtAddress1Changed As EventHandler
  <Description("Event fired when the value in the ""CourtCity"" property changes."), Category("Field Change Events")>
  Public Event CourtCityChanged As EventHandler
  <Description("Event fired when the value in the ""CourtState"" property changes."), Category("Field Change Events")>
  Public Event CourtStateChanged As EventHandler
  <Description("Event fired when the value in the ""CourtZip"" property changes."), Category("Field Change Events")>
  Public Event CourtZipChanged As EventHandler
  ''' <summary>
  ''' The Category value must match the other events exactly, or a property grid will show this
  ''' event under a separate heading.
  ''' </summary>
  <Description("Event fired when the value in the ""ArrestDeliveredTo"" property changes."), Category("Field Change Events")>
  Public Event ArrestDeliveredToChanged As EventHandler
  <Description("Event fired when the value in the ""ArrestDeliveredDate"" property changes."), Category("Field Change Events")>
  Public Event ArrestDeliveredDateChanged As EventHandler
  ''' <summary>
  ''' The trooper name, rank, badge, ID and unit each have their own event, so a handler watching
  ''' the whole trooper record must subscribe to every one.
  ''' </summary>
  <Description("Event fired when the value in the ""TrooperRank"" property changes."), Category("Field Change Events")>
  Public Event TrooperRankChanged As EventHandler
  <Description("Event fired when the value in the ""TrooperFirstName"" property changes."), Category("Field Change Events")>
  Public Event TrooperFirstNameChanged As EventHandler
  <Description("Event fired when the value in the ""TrooperMiddleName"" property changes."), Category("Field Change Events")>
  Public Event TrooperMiddleNameChanged As EventHandler
  <Description("Event fired when the value in the ""TrooperLastName"" property changes."), Category("Field Change Events")>
  Public Event TrooperLastNameChanged As EventHandler
  <Description("Event fired when the value in the ""TrooperBadgeNumber"" property changes."), Category("Field Change Events")>
  Public Event TrooperBadgeNumberChanged As EventHandler
  <Description("Event fired when the value in the ""TrooperID"" property changes."), Category("Field Change Events")>
  Public Event TrooperIDChanged As EventHandler
  <Description("Event fired when the value in the ""TrooperUnit"" property changes."), Category("Field Change Events")>
  Public Event TrooperUnitChanged As EventHandler
  <Description("Event fired when the value in the ""BAL08orAbove"" property changes."), Category("Field Change Events")>
  Public Event BAL08orAboveChanged As EventHandler
  <Description("Event fired when the value in the ""DUIRefuse"" property changes."), Category("Field Change Events")>
  Public Event DUIRefuseChanged As EventHandler
  ''' <summary>
  ''' The Yes and No surrender flags have separate events and nothing here ties them together, so a
  ''' listener that must react to either answer has to handle both.
  ''' </summary>
  <Description("Event fired when the value in the ""DUIlicensesurrenderedYes"" property changes."), Category("Field Change Events")>
  Public Event DUIlicensesurrenderedYesChanged As EventHandler
  <Description("Event fired when the value in the ""DUIlicensesurrenderedNo"" property changes."), Category("Field Change Events")>
  Public Event DUIlicensesurrenderedNoChanged As EventHandler
  ''' <summary>
  ''' A newly added field needs its event declared here with the same attribute pair and the exact
  ''' "Changed" name pattern so that binding recognises it.
  ''' </summary>
  <Description("Event fired when the value in the ""DUIlicenseRSN"" property changes."), Category("Field Change Events")>
  Public Event DUIlicenseRSNChanged As EventHandler

#End Region

End Class
