Imports System
Imports System.CodeDom.Compiler
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace SpeedpayNext
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
	Public Enum SpeedpayFeeChargeType
		
		'''<remarks/>
		SEPARATE
		
		'''<remarks/>
		INCLUDED
	End Enum
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
	Public Enum RequestFeatureType
		
		'''<remarks/>
		Otp
		
		'''<remarks/>
		Autopay
		
		'''<remarks/>
		CustomerProfile
		
		'''<remarks/>
		Pbt
	End Enum
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
	Public Enum SpeedpayPaymentType
		
		'''<remarks/>
		ACH
		
		'''<remarks/>
		ATM
		
		'''<remarks/>
		CC
		
		'''<remarks/>
		CHECK
		
		'''<remarks/>
		CASH
	End Enum
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
	Public Enum SpeedpayFrequency
		
		'''<remarks/>
		TWOWEEK
		
		'''<remarks/>
		HALFYR
		
		'''<remarks/>
		MONTH
		
		'''<remarks/>
		QUARTER
		
		'''<remarks/>
		WEEK
		
		'''<remarks/>
		YEAR
		
		'''<remarks/>
		HALFMONTH
		
		'''<remarks/>
		DUE_DATE
		
		'''<remarks/>
		UNDEFINED
	End Enum
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
	Public Enum SpeedpayTranstype
		
		'''<remarks/>
		CHECKING
		
		'''<remarks/>
		SAVINGS
		
		'''<remarks/>
		MONEY_MARKET
		
		'''<remarks/>
		CHECKING_REFUND
		
		'''<remarks/>
		SAVINGS_REFUND
		
		'''<remarks/>
		MONEY_MARKET_REFUND
		
		'''<remarks/>
		CREDIT_CARD_REFUND
		
		'''<remarks/>
		ATM_CHARGEBACK
		
		'''<remarks/>
		ATM_REVERSE_CHARGEBACK
		
		'''<remarks/>
		CC_CHARGEBACK
		
		'''<remarks/>
		CC_REVERSE_CHARGEBACK
		
		'''<remarks/>
		CARD
	End Enum
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
	 System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.speedpay.com/", ConfigurationName:="SpeedpayNext.SpeedpayExtendedServiceSoap")>  _
	Public Interface SpeedpayExtendedServiceSoap
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetSpeedPayWebServiceVersion", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function GetSpeedPayWebServiceVersion(<System.Runtime.InteropServices.OutAttribute()> ByRef result As GetVersionResult) As String
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/IsPinCardInBinFile", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function IsPinCardInBinFile(ByVal authenticationInfo As AuthenticationInformation, ByVal creditInstId As String, ByVal cardNumber As String, ByRef isValidBINCard As Boolean, ByRef spresult As SpeedpayResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetCustomerAndSettings", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function GetCustomerAndSettings(ByVal authenticationInfo As AuthenticationInformation, ByVal siteId As String, ByVal creditAccount As String, ByVal billingZip As String, ByVal ssn As String, ByVal featureType As RequestFeatureType) As <System.ServiceModel.MessageParameterAttribute(Name:="result")> SpeedpayCustomerAndSettingsResult
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/IsValidRoutingNumber", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function IsValidRoutingNumber(ByVal authenticationInfo As AuthenticationInformation, ByVal debitRouting As String, ByVal debitAccountLength As Integer, ByVal paymentType As SpeedpayPaymentType, ByRef bankName As String, ByRef spresult As SpeedpayResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/DeletePayment", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function DeletePayment(ByVal authenticationInfo As AuthenticationInformation, ByVal paymentID As String, ByVal creditAccount As String, ByRef spresult As SpeedpayResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/VoidPayment", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function VoidPayment(ByVal authenticationInfo As AuthenticationInformation, ByVal paymentID As String, ByVal creditAccount As String, ByRef spresult As SpeedpayResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/RefundPayment", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function RefundPayment(ByVal authenticationInfo As AuthenticationInformation, ByVal payment As PaymentRefundRecord, ByRef spresult As SpeedpayPaymentPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/IsCardInBinFile", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function IsCardInBinFile(ByVal authenticationInfo As AuthenticationInformation, ByVal cardNumber As String, ByRef isValidBINCard As Boolean, ByRef spresult As SpeedpayResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/DeleteWallet", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function DeleteWallet(ByVal walletID As Long, ByVal authenticationInfo As AuthenticationInformation, ByRef spresult As SpeedpayWalletPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/InsertWallet", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function InsertWallet(ByVal authenticationInfo As AuthenticationInformation, ByVal wallet As WalletRecord, ByRef spresult As SpeedpayWalletPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/UpdateWallet", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function UpdateWallet(ByVal walletID As Long, ByVal authenticationInfo As AuthenticationInformation, ByVal wallet As WalletRecord, ByRef spresult As SpeedpayWalletPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetWalletInfo", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function GetWalletInfo(ByVal authenticationInfo As AuthenticationInformation, ByVal creditAccount As String, ByVal walletID As Integer, ByRef walletInfo As WalletResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/DeleteRecurringSchedule", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function DeleteRecurringSchedule(ByVal authenticationInfo As AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByRef spresult As SpeedpayResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/ChangeRecurringScheduleStatus", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function ChangeRecurringScheduleStatus(ByVal authenticationInfo As AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByVal processRecord As String, ByVal nextPaymentDate As String, ByRef spresult As SpeedpayResult, ByVal termsVersion As String, ByVal termsAcceptedDate As String) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/InsertRecurringSchedule", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function InsertRecurringSchedule(ByVal authenticationInfo As AuthenticationInformation, ByVal recurringSchedule As RecurringScheduleInsertRecord, ByRef spresult As SpeedpayPaymentPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/UpdateRecurringSchedule", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function UpdateRecurringSchedule(ByVal authenticationInfo As AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByVal recurringSchedule As RecurringScheduleInsertRecord, ByRef spresult As SpeedpayPaymentPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/InsertPayment", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function InsertPayment(ByVal authenticationInfo As AuthenticationInformation, ByVal payment As PaymentInsertRecord, ByRef spresult As SpeedpayPaymentPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/UpdatePayment", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function UpdatePayment(ByVal authenticationInfo As AuthenticationInformation, ByVal paymentID As String, ByVal payment As PaymentInsertRecord, ByRef spresult As SpeedpayPaymentPostResult) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetRecurringScheduleDetails", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function GetRecurringScheduleDetails(ByVal authenticationInfo As AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByRef history() As RecurringScheduleRecord) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetPaymentHistory", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function GetPaymentHistory(ByVal authenticationInfo As AuthenticationInformation, ByVal creditAccount As String, ByVal daysBackToSearch As Integer, ByRef history() As PaymentRecord) As Integer
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetCustomer", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Function GetCustomer(ByVal authenticationInfo As AuthenticationInformation, ByVal siteId As String, ByVal creditAccount As String, ByVal billingZip As String, ByVal ssn As String, ByVal featureType As RequestFeatureType) As SpeedpayCustomerResult
		
		'''<remarks/>
		<System.ServiceModel.OperationContractAttribute(Action:="http://www.speedpay.com/GetPaymentDetails", ReplyAction:="*"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
		Sub GetPaymentDetails(ByVal authenticationInfo As AuthenticationInformation, ByVal creditAccount As String, ByVal paymentId As ULong, ByRef payment As PaymentRecord)
		
	End Interface
	
End Namespace
