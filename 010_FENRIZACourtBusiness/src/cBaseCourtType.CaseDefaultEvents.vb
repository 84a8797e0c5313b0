Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports PTGCS = PTGCSLib.DLLEngine
Imports ElvaRo
Imports PTGSR = FENRIZASharedRemoting
Imports PTGV = FENRIZASharedRemoting.VB6
Imports BMDL=BMDLInterface.BMDL

''' <summary>
''' Individual Row Class for the tblCourtType Table
''' </summary>
''' <remarks>
''' Stores court type information including case number format and case number sequence. 
''' Ie, Felony, Misdemeanor, Traffic, etc. - Individual Row Class for the tblCourtType Table
''' </remarks>
Partial Public MustInherit Class cBaseCourtType
  Inherits FENRIZABaseClassItem

#Region " Events "


  ''' <summary>
  ''' Event fired when MaxDefendantCount Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""MaxDefendantCount"" property changes.")>
  Public Event MaxDefendantCountChanged As EventHandler

  ''' <summary>
  ''' Event fired when DefaultPlaintiffPartyID Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""DefaultPlaintiffPartyID"" property changes.")>
  Public Event DefaultPlaintiffPartyIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when DefaultJurisdictionID Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""DefaultJurisdictionID"" property changes.")>
  Public Event DefaultJurisdictionIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when DefaultAgencyID Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""DefaultAgencyID"" property changes.")>
  Public Event DefaultAgencyIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when UseAgencyAsPlaintiff Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""UseAgencyAsPlaintiff"" property changes.")>
  Public Event UseAgencyAsPlaintiffChanged As EventHandler

  ''' <summary>
  ''' Event fired when AssignJudgeMethod Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AssignJudgeMethod"" property changes.")>
  Public Event AssignJudgeMethodChanged As EventHandler

  ''' <summary>
  ''' Event fired when UseOpenCaseJudge Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""UseOpenCaseJudge"" property changes.")>
  Public Event UseOpenCaseJudgeChanged As EventHandler

  ''' <summary>
  ''' Event fired when AutoAssignPlaintiffAttorneyGroup Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AutoAssignPlaintiffAttorneyGroup"" property changes.")>
  Public Event AutoAssignPlaintiffAttorneyGroupChanged As EventHandler

  ''' <summary>
  ''' Event fired when AutoAssignDefendantAttorneyGroup Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AutoAssignDefendantAttorneyGroup"" property changes.")>
  Public Event AutoAssignDefendantAttorneyGroupChanged As EventHandler

  ''' <summary>
  ''' Event fired when TabColorArgb Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""TabColorArgb"" property changes.")>
  Public Event TabColorArgbChanged As EventHandler

  ''' <summary>
  ''' Event fired when RestitutionCheckAccountID Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""RestitutionCheckAccountID"" property changes.")>
  Public Event RestitutionCheckAccountIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when RegistryCheckAccountID Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""RegistryCheckAccountID"" property changes.")>
  Public Event RegistryCheckAccountIDChanged As EventHandler

  ''' <summary>
  ''' Event fired when eRecordUsername Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""eRecordUsername"" property changes.")>
  Public Event eRecordUsernameChanged As EventHandler

  ''' <summary>
  ''' Event fired when eRecordPassword Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""eRecordPassword"" property changes.")>
  Public Event eRecordPasswordChanged As EventHandler

  ''' <summary>
  ''' Event fired when eRecordAllowSingleParty Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""eRecordAllowSingleParty"" property changes.")>
  Public Event eRecordAllowSinglePartyChanged As EventHandler

  ''' <summary>
  ''' Event fired when AllowCodefendants Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AllowCodefendants"" property changes.")>
  Public Event AllowCodefendantsChanged As EventHandler

  ''' <summary>
  ''' Event fired when ConsiderJuvenile Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""ConsiderJuvenile"" property changes.")>
  Public Event ConsiderJuvenileChanged As EventHandler

  ''' <summary>
  ''' Event fired when ConsiderJuvenileWindows Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""ConsiderJuvenileWindows"" property changes.")>
  Public Event ConsiderJuvenileWindowsChanged As EventHandler

  ''' <summary>
  ''' Event fired when FilterStatutes Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""FilterStatutes"" property changes.")>
  Public Event FilterStatutesChanged As EventHandler

  ''' <summary>
  ''' Event fired when WarningCourtTypeStatute Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""WarningCourtTypeStatute"" property changes.")>
  Public Event WarningCourtTypeStatuteChanged As EventHandler

  ''' <summary>
  ''' Event fired when AllowPaymentsPriorToDisposition Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AllowPaymentsPriorToDisposition"" property changes.")>
  Public Event AllowPaymentsPriorToDispositionChanged As EventHandler

  ''' <summary>
  ''' Event fired when AllowEditForConsolidatedCase Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AllowEditForConsolidatedCase"" property changes.")>
  Public Event AllowEditForConsolidatedCaseChanged As EventHandler

  ''' <summary>
  ''' Event fired when DocketCodeGroup Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""DocketCodeGroup"" property changes.")>
  Public Event DocketCodeGroupChanged As EventHandler

  ''' <summary>
  ''' Event fired when AutoCashierCase Changes
  ''' </summary>
  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""AutoCashierCase"" property changes.")>
  Public Event AutoCashierCaseChanged As EventHandler


#End Region 'Events
End Class
