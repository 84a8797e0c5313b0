Imports FENRIZA.SharedRemoting.Attributes
Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "Events"

    '''<summary>Event fired when the value in the "SentenceStatusChargeCount" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceStatusChargeCount"" property changes.")>
    Public Event SentenceStatusChargeCountChanged As EventHandler

    '''<summary>Event fired when the value in the "SentenceNotes" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceNotes"" property changes.")>
    Public Event SentenceNotesChanged As EventHandler

    '''<summary>Event fired when the value in the "MinConfinementCode" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MinConfinementCode"" property changes.")>
    Public Event MinConfinementCodeChanged As EventHandler

    '''<summary>Event fired when the value in the "MaxConfinementCode" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MaxConfinementCode"" property changes.")>
    Public Event MaxConfinementCodeChanged As EventHandler

    '''<summary>Event fired when the value in the "MinConfinementYears" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MinConfinementYears"" property changes.")>
    Public Event MinConfinementYearsChanged As EventHandler

    '''<summary>Event fired when the value in the "MinConfinementMonths" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MinConfinementMonths"" property changes.")>
    Public Event MinConfinementMonthsChanged As EventHandler

    '''<summary>Event fired when the value in the "MinConfinementDays" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MinConfinementDays"" property changes.")>
    Public Event MinConfinementDaysChanged As EventHandler

    '''<summary>Event fired when the value in the "MaxConfinementYears" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MaxConfinementYears"" property changes.")>
    Public Event MaxConfinementYearsChanged As EventHandler

    '''<summary>Event fired when the value in the "MaxConfinementMonths" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MaxConfinementMonths"" property changes.")>
    Public Event MaxConfinementMonthsChanged As EventHandler

    '''<summary>Event fired when the value in the "MaxConfinementDays" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""MaxConfinementDays"" property changes.")>
    Public Event MaxConfinementDaysChanged As EventHandler

    '''<summary>Event fired when the value in the "ConfinementTypeCode" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""ConfinementTypeCode"" property changes.")>
    Public Event ConfinementTypeCodeChanged As EventHandler

    '''<summary>Event fired when the value in the "SuspendConfinementYears" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""SuspendConfinementYears"" property changes.")>
    Public Event SuspendConfinementYearsChanged As EventHandler

    '''<summary>Event fired when the value in the "SuspendConfinementMonths" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""SuspendConfinementMonths"" property changes.")>
    Public Event SuspendConfinementMonthsChanged As EventHandler

    '''<summary>Event fired when the value in the "SuspendConfinementDays" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""SuspendConfinementDays"" property changes.")>
    Public Event SuspendConfinementDaysChanged As EventHandler

    '''<summary>Event fired when the value in the "CreditTimeServedCode" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""CreditTimeServedCode"" property changes.")>
    Public Event CreditTimeServedCodeChanged As EventHandler

    '''<summary>Event fired when the value in the "CreditTimeServedYears" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""CreditTimeServedYears"" property changes.")>
    Public Event CreditTimeServedYearsChanged As EventHandler

    '''<summary>Event fired when the value in the "CreditTimeServedMonths" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""CreditTimeServedMonths"" property changes.")>
    Public Event CreditTimeServedMonthsChanged As EventHandler

    '''<summary>Event fired when the value in the "CreditTimeServedDays" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""CreditTimeServedDays"" property changes.")>
    Public Event CreditTimeServedDaysChanged As EventHandler

    '''<summary>Event fired when the value in the "ProbationTypeCode" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationTypeCode"" property changes.")>
    Public Event ProbationTypeCodeChanged As EventHandler

    '''<summary>Event fired when the value in the "ProbationLengthCode" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthCode"" property changes.")>
    Public Event ProbationLengthCodeChanged As EventHandler

    '''<summary>Event fired when the value in the "ProbationLengthYears" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthYears"" property changes.")>
    Public Event ProbationLengthYearsChanged As EventHandler

    '''<summary>Event fired when the value in the "ProbationLengthMonths" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthMonths"" property changes.")>
    Public Event ProbationLengthMonthsChanged As EventHandler

    '''<summary>Event fired when the value in the "ProbationLengthDays" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthDays"" property changes.")>
    Public Event ProbationLengthDaysChanged As EventHandler

    '''<summary>Event fired when the value in the "CommunityControlYears" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""CommunityControlYears"" property changes.")>
    Public Event CommunityControlYearsChanged As EventHandler

    '''<summary>Event fired when the value in the "CommunityControlMonths" property changes.</summary>
    <System.ComponentModel.Category("Field Change Events")>
    <System.ComponentModel.Description("Event fired when the value in the ""CommunityControlMonths"" property changes.")>
    Public Event CommunityControlMonthsChanged As EventHandler


#End Region

End Class
