Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseCharge
	Inherits FENRIZABaseClassItem

#Region "   Events"

#Region "       Field Change Events"

	'''<summary>
	''' Event triggered when the CourtFinalPleaChanged property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtFinalPlea"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtFinalPleaChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtFinalPleaEnteredDate property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtFinalPleaEnteredDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtFinalPleaEnteredDateChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtStatuteDescription property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtStatuteDescription"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtStatuteDescriptionChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtChargeLevel property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtChargeLevel"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtChargeLevelChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtChargeDegree property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtChargeDegree"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtChargeDegreeChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtGeneralOffenseCharacter property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtGeneralOffenseCharacter"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtGeneralOffenseCharacterChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtOffenseActivity property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtOffenseActivity"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtOffenseActivityChanged As EventHandler

	'''<summary>
	''' Event triggered when the ReOpenDate property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""ReOpenDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ReOpenDateChanged As EventHandler

	'''<summary>
	''' Event triggered when the ReOpenReason property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""ReOpenReason"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ReOpenReasonChanged As EventHandler

	'''<summary>
	''' Event triggered when the ReOpenedChargeClosedDate property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""ReOpenedChargeClosedDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ReOpenedChargeClosedDateChanged As EventHandler

	'''<summary>
	''' Event triggered when the AppealDate property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""AppealDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event AppealDateChanged As EventHandler

	'''<summary>
	''' Event triggered when the ArrestPartyNameID property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""ArrestPartyNameID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ArrestPartyNameIDChanged As EventHandler

	'''<summary>
	''' Event triggered when the DispositionPartyNameID property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""DispositionPartyNameID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event DispositionPartyNameIDChanged As EventHandler

	'''<summary>
	''' Event triggered when the SentenceImposedDate property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentenceImposedDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentenceImposedDateChanged As EventHandler

	'''<summary>
	''' Event triggered when the SentenceEffectiveDate property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentenceEffectiveDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentenceEffectiveDateChanged As EventHandler

	'''<summary>
	''' Event triggered when the JudgeID property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event JudgeIDChanged As EventHandler

	'''<summary>
	''' Event triggered when the JurisdictionRetained property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""JurisdictionRetained"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event JurisdictionRetainedChanged As EventHandler

	'''<summary>
	''' Event triggered when the SentenceStatus property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentenceStatus"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentenceStatusChanged As EventHandler

	'''<summary>
	''' Event triggered when the SentenceStatusCaseNumber property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentenceStatusCaseNumber"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentenceStatusCaseNumberChanged As EventHandler

	'''<summary>
	''' Event triggered when the SentenceStatusChargeCount property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentenceStatusChargeCount"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentenceStatusChargeCountChanged As EventHandler

	'''<summary>
	''' Event triggered when the SentenceNotes property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentenceNotes"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentenceNotesChanged As EventHandler

	'''<summary>
	''' Event triggered when the CourtDocketNumber property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtDocketNumber"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtDocketNumberChanged As EventHandler

	'''<summary>
	''' Event triggered when the MinConfinementCode property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""MinConfinementCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event MinConfinementCodeChanged As EventHandler

	'''<summary>
	''' Event triggered when the MaxConfinementCode property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""MaxConfinementCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event MaxConfinementCodeChanged As EventHandler

	'''<summary>
	''' Event triggered when the MinConfinementYears property value changes.
	'''</summary>
	<System.ComponentModel.Description("Event fired when the value in the ""MinConfinementYears"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event MinConfinementYearsChanged As EventHandler

#End Region

#End Region

End Class
