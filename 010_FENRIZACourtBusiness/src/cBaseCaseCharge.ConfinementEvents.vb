Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.Drawing.Design
Imports FENRIZA.SharedRemoting.Attributes


Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem
#Region "Field Change Events"
    ''' <summary>
    ''' Occurs when the value of field MinConfinementMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MinConfinementMonths"" property changes."), _
     Category("Field Change Events")> _
    Event MinConfinementMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field MinConfinementDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MinConfinementDays"" property changes."), _
     Category("Field Change Events")> _
    Event MinConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field MaxConfinementYears changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MaxConfinementYears"" property changes."), _
     Category("Field Change Events")> _
    Event MaxConfinementYearsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field MaxConfinementMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MaxConfinementMonths"" property changes."), _
     Category("Field Change Events")> _
    Event MaxConfinementMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field MaxConfinementDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MaxConfinementDays"" property changes."), _
     Category("Field Change Events")> _
    Event MaxConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSMinConfinementYears changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMinConfinementYears"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSMinConfinementYearsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSMinConfinementMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMinConfinementMonths"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSMinConfinementMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSMinConfinementDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMinConfinementDays"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSMinConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSMaxConfinementYears changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMaxConfinementYears"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSMaxConfinementYearsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSMaxConfinementMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMaxConfinementMonths"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSMaxConfinementMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSMaxConfinementDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMaxConfinementDays"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSMaxConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field ConfinementTypeCode changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ConfinementTypeCode"" property changes."), _
     Category("Field Change Events")> _
    Event ConfinementTypeCodeChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field SuspendConfinementYears changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SuspendConfinementYears"" property changes."), _
     Category("Field Change Events")> _
    Event SuspendConfinementYearsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field SuspendConfinementMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SuspendConfinementMonths"" property changes."), _
     Category("Field Change Events")> _
    Event SuspendConfinementMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field SuspendConfinementDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SuspendConfinementDays"" property changes."), _
     Category("Field Change Events")> _
    Event SuspendConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSSuspendConfinementYears changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSSuspendConfinementYears"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSSuspendConfinementYearsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSSuspendConfinementMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSSuspendConfinementMonths"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSSuspendConfinementMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSSuspendConfinementDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSSuspendConfinementDays"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSSuspendConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field CreditTimeServedCode changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreditTimeServedCode"" property changes."), _
     Category("Field Change Events")> _
    Event CreditTimeServedCodeChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field CreditTimeServedYears changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreditTimeServedYears"" property changes."), _
     Category("Field Change Events")> _
    Event CreditTimeServedYearsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field CreditTimeServedMonths changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreditTimeServedMonths"" property changes."), _
     Category("Field Change Events")> _
    Event CreditTimeServedMonthsChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field CreditTimeServedDays changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreditTimeServedDays"" property changes."), _
     Category("Field Change Events")> _
    Event CreditTimeServedDaysChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field OBTSCreditTimeServedHours changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSCreditTimeServedHours"" property changes."), _
     Category("Field Change Events")> _
    Event OBTSCreditTimeServedHoursChanged As EventHandler
    ''' <summary>
    ''' Occurs when the value of field ProbationTypeCode changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ProbationTypeCode"" property changes."), _
     Category("Field Change Events")> _
    Event ProbationTypeCodeChanged As EventHandler
#End Region

End Class
