' Declares one change-notification event for each listed field property of the abstract court
' type. Each event is a plain EventHandler, so subscribers receive the sender and an EventArgs,
' not the old or new value. The Category and Description attributes from System.ComponentModel
' group these events under "Field Change Events" in designer property grids and supply their
' tooltip text. In Visual Basic only the declaring class can execute RaiseEvent, so derived court
' types and outside code can subscribe to these events but cannot raise them.
Imports System.ComponentModel
Imports FENRIZA.COMLib
Imports FENRIZA.Collections
Imports FENRIZA.Utilities
Imports System.Net.Mail

Partial Public MustInherit Class cBaseCourtType
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	#Region "Field Properties"

#Region "Event Declarations"

	''' <summary>
	''' Subscribers attach with AddHandler, or with a WithEvents field plus Handles. If no handler
	''' is attached, RaiseEvent for this event does nothing, so the raise site needs no null check.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""AllowSchoolElection"" property changes.")> _
	 Public Event AllowSchoolElectionChanged As EventHandler
	''' <summary>
	''' The doubled quotes inside the Description string are Visual Basic's escape for a literal
	''' quote, so the tooltip shows the property name in quotes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Category"" property changes.")> _
	 Public Event CategoryChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CCISExportType"" property changes.")> _
	 Public Event CCISExportTypeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CCISApplicationType"" property changes.")> _
	 Public Event CCISApplicationTypeChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""AllowDisposeCaseBeforeParties"" property changes.")> _
	 Public Event AllowDisposeCaseBeforePartiesChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""AllowEFile"" property changes.")> _
	 Public Event AllowEFileChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ShowReferenceNumberOnDockets"" property changes.")> _
	 Public Event ShowReferenceNumberOnDocketsChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""AssignReferenceNumbers"" property changes.")> _
	 Public Event AssignReferenceNumbersChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""AutoPrintDocketLabel"" property changes.")> _
	 Public Event AutoPrintDocketLabelChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""PromptForExpectedPageCount"" property changes.")> _
	 Public Event PromptForExpectedPageCountChanged As EventHandler
	''' <summary>
	''' EventArgs carries no old or new ID, so a handler must read the current value from the
	''' sender, cast to cBaseCourtType.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""DefaultStorageContainerID"" property changes.")> _
	 Public Event DefaultStorageContainerIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""AutoAssignJudgeGroup"" property changes.")> _
	 Public Event AutoAssignJudgeGroupChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateStorageItem"" property changes.")> _
	 Public Event CreateStorageItemChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""NewMenuItem"" property changes.")> _
	 Public Event NewMenuItemChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CashierWarningFutureEvent"" property changes.")> _
	 Public Event CashierWarningFutureEventChanged As EventHandler
	''' <summary>
	''' Handlers run synchronously, in the order they were attached, on the thread that raises the
	''' event. A slow handler delays the code that changed the property, and an exception from a
	''' handler propagates back to that code.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	 Public Event CreateByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	 Public Event CreateDateChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	 Public Event ModifyByUserIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	 Public Event ModifyDateChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""AlwaysShowImages"" property changes.")> _
	 Public Event AlwaysShowImagesChanged As EventHandler
	''' <summary>
	''' PurgeSequenceID, PurgeDispositionFormat and PurgeStorageContainerID each have their own
	''' event, so a handler that watches all three must be attached to each one separately.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""PurgeSequenceID"" property changes.")> _
	 Public Event PurgeSequenceIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""PurgeDispositionFormat"" property changes.")> _
	 Public Event PurgeDispositionFormatChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""PurgeStorageContainerID"" property changes.")> _
	 Public Event PurgeStorageContainerIDChanged As EventHandler
	<Category("Field Change Events"), Description("Event fired when the value in the ""ValidateOBTS"" property changes.")> _
	 Public Event ValidateOBTSChanged As EventHandler
	''' <summary>
	''' Each event name is its property name plus Changed, which matches the per-property change
	''' pattern that Windows Forms data binding recognizes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""AutoAssignJudgeOnReopen"" property changes.")> _
	 Public Event AutoAssignJudgeOnReopenChanged As EventHandler

#End Region



#End Region


End Class
