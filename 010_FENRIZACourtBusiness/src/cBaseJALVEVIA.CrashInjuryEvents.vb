' Declares change-notification events for cBaseJALVEVIA, one per field property, each typed as the
' standard EventHandler so subscribers receive the sender and an EventArgs. Every event carries
' the same CategoryAttribute, "Field Change Events", plus a DescriptionAttribute naming its
' property. System.ComponentModel tools such as a property grid read these attributes to group and
' describe the events. Because the class is Partial, these declarations compile into the same
' single type as any other Partial declaration of cBaseJALVEVIA.
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Utility

Imports System.Data.OleDb

Partial Public MustInherit Class cBaseJALVEVIA
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Declarations: Events"

  ''' <summary>
  ''' In VB a Public Event can be raised with RaiseEvent only from code inside cBaseJALVEVIA itself.
  ''' Classes deriving from this MustInherit base cannot raise it directly and need a method of this
  ''' class to do it for them.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationTagMore"" property changes.")> _
  Public Event ViolationTagMoreChanged As EventHandler
  ''' <summary>
  ''' The doubled quotes inside the description string are VB's escape for one literal quote, so the
  ''' text shown reads: Event fired when the value in the "ViolationInsurance" property changes.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationInsurance"" property changes.")> _
  Public Event ViolationInsuranceChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationExpiredDriverLicense"" property changes.")> _
  Public Event ViolationExpiredDriverLicenseChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationExpDrLicenseLess"" property changes.")> _
  Public Event ViolationExpDrLicenseLessChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationExpDrLicenseMore"" property changes.")> _
  Public Event ViolationExpDrLicenseMoreChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationInvalidDriverLicense"" property changes.")> _
  Public Event ViolationInvalidDriverLicenseChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationSuspendedLicense"" property changes.")> _
  Public Event ViolationSuspendedLicenseChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""OtherComments"" property changes.")> _
  Public Event OtherCommentsChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""ViolationCode"" property changes.")> _
  Public Event ViolationCodeChanged As EventHandler
  ''' <summary>
  ''' Subscribers attach with AddHandler item.FillerChanged, AddressOf handler. The object keeps a
  ''' reference to each attached handler until RemoveHandler is called, so a long-lived item keeps
  ''' its subscribers alive.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""Filler"" property changes.")> _
  Public Event FillerChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""StateStatuteIndicator"" property changes.")> _
  Public Event StateStatuteIndicatorChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""Section"" property changes.")> _
  Public Event SectionChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""SubSection"" property changes.")> _
  Public Event SubSectionChanged As EventHandler

  ''' <summary>
  ''' CrashY and CrashN are separate events, so a handler attached to one is not notified when the
  ''' other property changes. A listener that cares about both must subscribe to both.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""CrashY"" property changes.")> _
  Public Event CrashYChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""CrashN"" property changes.")> _
  Public Event CrashNChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""PropertyDamageY"" property changes.")> _
  Public Event PropertyDamageYChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""PropertyDamageN"" property changes.")> _
  Public Event PropertyDamageNChanged As EventHandler

  ''' <summary>
  ''' These events use plain EventHandler rather than a custom args class, so a handler gets no old
  ''' or new value. It must cast sender and read PropertyDamageAmount to learn the current value.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""PropertyDamageAmount"" property changes.")> _
  Public Event PropertyDamageAmountChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""InjuryY"" property changes.")> _
  Public Event InjuryYChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""InjuryN"" property changes.")> _
  Public Event InjuryNChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""SeriousInjuryY"" property changes.")> _
  Public Event SeriousInjuryYChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""SeriousInjuryN"" property changes.")> _
  Public Event SeriousInjuryNChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""FatalInjuryY"" property changes.")> _
  Public Event FatalInjuryYChanged As EventHandler

  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""FatalInjuryN"" property changes.")> _
  Public Event FatalInjuryNChanged As EventHandler

  ''' <summary>
  ''' The description text is an ordinary string literal that is never checked against the property
  ''' name. Renaming MethodofArrest or its event therefore means editing this attribute by hand as
  ''' well.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
   DescriptionAttribute("Event fired when the value in the ""MethodofArrest"" property changes.")> _
  Public Event MethodofArrestChanged As EventHandler
#End Region

End Class
