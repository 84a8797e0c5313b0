Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Interface

Partial Public MustInherit Class cBaseCase
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Class Level Declarations "

#Region " Basic Properties "
	''' <summary>
	''' Event fired when the value in the "LowerTribunalCaseNumber" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""LowerTribunalCaseNumber"" property changes.")>
	Public Event LowerTribunalCaseNumberChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "BarcodeID" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""BarcodeID"" property changes.")>
	Public Event BarcodeIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CaseCodeID" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""CaseCodeID"" property changes.")>
	Public Event CaseCodeIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "JudgmentRecordDate" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""JudgmentRecordDate"" property changes.")>
	Public Event JudgmentRecordDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "NeedToDisburseGarnishmentFunds" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""NeedToDisburseGarnishmentFunds"" property changes.")>
	Public Event NeedToDisburseGarnishmentFundsChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ForeclosureStatus" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ForeclosureStatus"" property changes.")>
	Public Event ForeclosureStatusChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ForeclosureStatusDate" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ForeclosureStatusDate"" property changes.")>
	Public Event ForeclosureStatusDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ParentProbationCaseID" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ParentProbationCaseID"" property changes.")>
	Public Event ParentProbationCaseIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CaseStyle" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""CaseStyle"" property changes.")>
	Public Event CaseStyleChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CaseStyleEdited" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""CaseStyleEdited"" property changes.")>
	Public Event CaseStyleEditedChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "MarriageHusbandMaidenName" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""MarriageHusbandMaidenName"" property changes.")>
	Public Event MarriageHusbandMaidenNameChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "TotalCase" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""TotalCase"" property changes.")>
	Public Event TotalCaseChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "StatusChangeReason" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""StatusChangeReason"" property changes.")>
	Public Event StatusChangeReasonChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "StatusChangeComment" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""StatusChangeComment"" property changes.")>
	Public Event StatusChangeCommentChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ExcludeFromBCCS" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ExcludeFromBCCS"" property changes.")>
	Public Event ExcludeFromBCCSChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CopiedFromCaseID" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""CopiedFromCaseID"" property changes.")>
	Public Event CopiedFromCaseIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CopiedDate" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""CopiedDate"" property changes.")>
	Public Event CopiedDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "LicenseNumber" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""LicenseNumber"" property changes.")>
	Public Event LicenseNumberChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "IssueDate" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""IssueDate"" property changes.")>
	Public Event IssueDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "IssueByUserID" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""IssueByUserID"" property changes.")>
	Public Event IssueByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "IssueConfirmationNumber" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""IssueConfirmationNumber"" property changes.")>
	Public Event IssueConfirmationNumberChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ExpirationDate" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ExpirationDate"" property changes.")>
	Public Event ExpirationDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ReprintDate" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ReprintDate"" property changes.")>
	Public Event ReprintDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ReprintByUserID" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ReprintByUserID"" property changes.")>
	Public Event ReprintByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ReprintConfirmationNumber" property changes.
	''' </summary>
	<Category("Field Change Events")>
	<Description("Event fired when the value in the ""ReprintConfirmationNumber"" property changes.")>
	Public Event ReprintConfirmationNumberChanged As EventHandler
#End Region

#End Region

End Class
