Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseCharge
Inherits FENRIZABaseClassItem

#Region " Row-Level Events for Modify Operations"
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorChargeWeapons" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorChargeWeapons"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorChargeWeaponsChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorChargeRange" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorChargeRange"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorChargeRangeChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorChargeAmount" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorChargeAmount"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorChargeAmountChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorChargeUnit" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorChargeUnit"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorChargeUnitChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorFileDate" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorFileDate"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorFileDateChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorFinalDecisionDate" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorFinalDecisionDate"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorFinalDecisionDateChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorFinalAction" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorFinalAction"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorFinalActionChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorDefermentType" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorDefermentType"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorDefermentTypeChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorDefermentDate" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorDefermentDate"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorDefermentDateChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorStatuteDescription" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorStatuteDescription"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorStatuteDescriptionChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorChargeLevel" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorChargeLevel"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorChargeLevelChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorChargeDegree" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorChargeDegree"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorChargeDegreeChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorGeneralOffenseCharacter" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorGeneralOffenseCharacter"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorGeneralOffenseCharacterChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "ProsecutorOffenseActivity" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ProsecutorOffenseActivity"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event ProsecutorOffenseActivityChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtSequenceNumber" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtSequenceNumber"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtSequenceNumberChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtStatuteID" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtStatuteID"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtStatuteIDChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtChargeStatus" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtChargeStatus"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtChargeStatusChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtDrugType" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtDrugType"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtDrugTypeChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtChargeWeapons" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtChargeWeapons"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtChargeWeaponsChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtChargeRange" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtChargeRange"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtChargeRangeChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtChargeAmount" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtChargeAmount"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtChargeAmountChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtChargeUnit" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtChargeUnit"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtChargeUnitChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtDecisionDate" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtDecisionDate"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtDecisionDateChanged As EventHandler
    ''' <summary>
    ''' Triggers whenever the value of the "CourtActionTaken" property has changed.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CourtActionTaken"" property changes.")> _
<ComponentModel.Category("Field Change Events")> _
Public Event CourtActionTakenChanged As EventHandler
#End Region

End Class
