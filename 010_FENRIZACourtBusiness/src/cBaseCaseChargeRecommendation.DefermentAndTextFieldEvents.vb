' Declares the field-change events of the case charge recommendation class, one per field, each an
' EventHandler named after its field with Changed appended. The class is partial, so these
' declarations merge with the rest of its members; this part only declares the events and raises
' none of them. Every event has the standard (sender, EventArgs) signature, so no old or new value
' travels with it, and a handler knows which field changed only from the event it subscribed to.
' The Description and Category attributes are metadata for design-time tools such as a property
' grid, which show the text and group these events under one heading.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseChargeRecommendation
  Inherits FENRIZABaseClassItem

#Region "Attributes and Events"

#Region "Attributes"
#End Region

#Region "Events"
  ''' <summary>
  ''' The doubled quotes inside the Description literal are VB's escape for a single quote
  ''' character, so the text shown reads: Event fired when the value in the "RecommendationDate"
  ''' property changes. Every event below pairs its name with the same quoted field name, so
  ''' renaming a field means changing both the event name and this text.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""RecommendationDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event RecommendationDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""RecommendedByID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event RecommendedByIDChanged As EventHandler
  ''' <summary>
  ''' CreateByUserID through ModifyDate are declared exactly like the business fields; no attribute
  ''' sets them apart, so tools list them alongside the others in the same category.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler
  ''' <summary>
  ''' The FieldName plus Changed form matches the convention Windows Forms data binding uses to find
  ''' change notification for a property of the same name, so an event renamed away from its
  ''' property is no longer found that way.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationConditions"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationConditionsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CourtFinalPlea"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event CourtFinalPleaChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ConfinementStartDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ConfinementStartDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""MandateDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event MandateDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationStartDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationStartDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationEndDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationEndDateChanged As EventHandler
  ''' <summary>
  ''' The deferment's date, end date, type and status each have a separate event, so a subscriber
  ''' that watches the deferment as a whole must attach a handler to all four.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ProsecutorDefermentDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProsecutorDefermentDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProsecutorDefermentEndDate"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProsecutorDefermentEndDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProsecutorDefermentType"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProsecutorDefermentTypeChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProsecutorDefermentStatus"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event ProsecutorDefermentStatusChanged As EventHandler
  ''' <summary>
  ''' TextField1 through TextField10 each get their own event, ten in all, and a further numbered
  ''' field would need its event added here in the same form.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""TextField1"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField1Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField2"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField2Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField3"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField3Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField4"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField4Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField5"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField5Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField6"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField6Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField7"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField7Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField8"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField8Changed As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TextField9"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField9Changed As EventHandler
  ''' <summary>
  ''' Category is spelled exactly "Field Change Events" on every event here, which is what lets a
  ''' property grid group them together; a differently spelled category would put that event under a
  ''' heading of its own.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""TextField10"" property changes."), _
  System.ComponentModel.Category("Field Change Events")> _
  Public Event TextField10Changed As EventHandler
#End Region

#End Region

#Region "User Interface"
#End Region

End Class
