' Defines the SOAP credential type and the client used to call the payment service's extended
' operations. AuthenticationInformation is an XML-serializable username and password pair that
' notifies listeners when either property changes, and every client operation except
' GetSpeedPayWebServiceVersion takes one as its credential argument.
' SpeedpayExtendedServiceSoapClient builds on ClientBase, so its constructors decide where the
' binding and address come from. Each operation forwards its arguments unchanged to the base
' class's channel, and values returned through ByRef parameters are filled from the service reply
' once the channel call completes.
Namespace SpeedpayNext
    
    ''' <summary>
    ''' The XmlType namespace places both elements in the service's XML namespace when serialized.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.speedpay.com/")>  _
    Public Class AuthenticationInformation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the serialized properties. A setter stores the value before raising
        ''' PropertyChanged, so handlers already see the new value.
        ''' </summary>
        Private usernameField As String
        
        Private passwordField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                ' Order:=0 and Order:=1 make XmlSerializer write username before password
                ' regardless of declaration order.
                Me.usernameField = value
                ' The event fires on every set, even when the new value equals the old one.
                Me.RaisePropertyChanged("username")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
                Me.RaisePropertyChanged("password")
            End Set
        End Property
        
        ''' <summary>
        ''' Lets listeners track edits to either credential.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no null check is needed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SpeedpayExtendedServiceSoapClient
        Inherits System.ServiceModel.ClientBase(Of SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap)
        Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap
        
        ''' <summary>
        ''' Takes binding and address from the application configuration, which must then hold a
        ''' single endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configuration endpoint but replaces its address with remoteAddress, given
        ''' here as a URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file, because binding and address are supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        Public Function GetSpeedPayWebServiceVersion(ByRef result As SpeedPayLib.SpeedpayNext.GetVersionResult) As String Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetSpeedPayWebServiceVersion
            ' Returns the version string, and further version details come back through result.
            Return MyBase.Channel.GetSpeedPayWebServiceVersion(result)
        End Function
        
        Public Function IsPinCardInBinFile(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal creditInstId As String, ByVal cardNumber As String, ByRef isValidBINCard As Boolean, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.IsPinCardInBinFile
            ' isValidBINCard and spresult are written from the reply, and the Integer return is
            ' passed through exactly as the service sends it.
            Return MyBase.Channel.IsPinCardInBinFile(authenticationInfo, creditInstId, cardNumber, isValidBINCard, spresult)
        End Function
        
        Public Function GetCustomerAndSettings(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal siteId As String, ByVal creditAccount As String, ByVal billingZip As String, ByVal ssn As String, ByVal featureType As SpeedPayLib.SpeedpayNext.RequestFeatureType) As SpeedPayLib.SpeedpayNext.SpeedpayCustomerAndSettingsResult Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetCustomerAndSettings
            ' Returns a result object instead of an Integer code. ssn and billingZip are sent to
            ' the service as given.
            Return MyBase.Channel.GetCustomerAndSettings(authenticationInfo, siteId, creditAccount, billingZip, ssn, featureType)
        End Function
        
        Public Function IsValidRoutingNumber(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal debitRouting As String, ByVal debitAccountLength As Integer, ByVal paymentType As SpeedPayLib.SpeedpayNext.SpeedpayPaymentType, ByRef bankName As String, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.IsValidRoutingNumber
            ' bankName and spresult are filled from the reply, and debitAccountLength and
            ' paymentType are sent along with the routing number.
            Return MyBase.Channel.IsValidRoutingNumber(authenticationInfo, debitRouting, debitAccountLength, paymentType, bankName, spresult)
        End Function
        
        Public Function DeletePayment(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal paymentID As String, ByVal creditAccount As String, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.DeletePayment
            ' DeletePayment and VoidPayment take the same arguments and differ only in the
            ' operation they invoke.
            Return MyBase.Channel.DeletePayment(authenticationInfo, paymentID, creditAccount, spresult)
        End Function
        
        Public Function VoidPayment(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal paymentID As String, ByVal creditAccount As String, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.VoidPayment
            Return MyBase.Channel.VoidPayment(authenticationInfo, paymentID, creditAccount, spresult)
        End Function
        
        Public Function RefundPayment(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal payment As SpeedPayLib.SpeedpayNext.PaymentRefundRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayPaymentPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.RefundPayment
            ' Refund results come back in spresult as SpeedpayPaymentPostResult, the same type the
            ' insert and update payment calls use.
            Return MyBase.Channel.RefundPayment(authenticationInfo, payment, spresult)
        End Function
        
        Public Function IsCardInBinFile(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal cardNumber As String, ByRef isValidBINCard As Boolean, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.IsCardInBinFile
            ' Same as IsPinCardInBinFile, without creditInstId.
            Return MyBase.Channel.IsCardInBinFile(authenticationInfo, cardNumber, isValidBINCard, spresult)
        End Function
        
        Public Function DeleteWallet(ByVal walletID As Long, ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayWalletPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.DeleteWallet
            ' walletID comes before authenticationInfo here and in UpdateWallet, unlike the other
            ' operations, and the argument order has to match the contract.
            Return MyBase.Channel.DeleteWallet(walletID, authenticationInfo, spresult)
        End Function
        
        Public Function InsertWallet(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal wallet As SpeedPayLib.SpeedpayNext.WalletRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayWalletPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.InsertWallet
            ' Wallet writes report through SpeedpayWalletPostResult instead of SpeedpayResult.
            Return MyBase.Channel.InsertWallet(authenticationInfo, wallet, spresult)
        End Function
        
        Public Function UpdateWallet(ByVal walletID As Long, ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal wallet As SpeedPayLib.SpeedpayNext.WalletRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayWalletPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.UpdateWallet
            Return MyBase.Channel.UpdateWallet(walletID, authenticationInfo, wallet, spresult)
        End Function
        
        Public Function GetWalletInfo(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal creditAccount As String, ByVal walletID As Integer, ByRef walletInfo As SpeedPayLib.SpeedpayNext.WalletResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetWalletInfo
            ' walletID is an Integer here, while the delete and update calls take a Long.
            Return MyBase.Channel.GetWalletInfo(authenticationInfo, creditAccount, walletID, walletInfo)
        End Function
        
        Public Function DeleteRecurringSchedule(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.DeleteRecurringSchedule
            ' A recurring schedule is identified by the string recurringScheduleID together with
            ' creditAccount.
            Return MyBase.Channel.DeleteRecurringSchedule(authenticationInfo, recurringScheduleID, creditAccount, spresult)
        End Function
        
        Public Function ChangeRecurringScheduleStatus(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByVal processRecord As String, ByVal nextPaymentDate As String, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayResult, ByVal termsVersion As String, ByVal termsAcceptedDate As String) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.ChangeRecurringScheduleStatus
            ' spresult sits between the inputs here, before termsVersion and termsAcceptedDate.
            ' The dates travel as strings, so their format is up to the caller.
            Return MyBase.Channel.ChangeRecurringScheduleStatus(authenticationInfo, recurringScheduleID, creditAccount, processRecord, nextPaymentDate, spresult, termsVersion, termsAcceptedDate)
        End Function
        
        Public Function InsertRecurringSchedule(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal recurringSchedule As SpeedPayLib.SpeedpayNext.RecurringScheduleInsertRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayPaymentPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.InsertRecurringSchedule
            ' InsertRecurringSchedule and UpdateRecurringSchedule share
            ' RecurringScheduleInsertRecord. The update also passes the schedule id and credit
            ' account to locate the existing schedule.
            Return MyBase.Channel.InsertRecurringSchedule(authenticationInfo, recurringSchedule, spresult)
        End Function
        
        Public Function UpdateRecurringSchedule(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByVal recurringSchedule As SpeedPayLib.SpeedpayNext.RecurringScheduleInsertRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayPaymentPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.UpdateRecurringSchedule
            Return MyBase.Channel.UpdateRecurringSchedule(authenticationInfo, recurringScheduleID, creditAccount, recurringSchedule, spresult)
        End Function
        
        Public Function InsertPayment(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal payment As SpeedPayLib.SpeedpayNext.PaymentInsertRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayPaymentPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.InsertPayment
            ' The same PaymentInsertRecord type serves inserts and updates, and UpdatePayment adds
            ' the paymentID to target.
            Return MyBase.Channel.InsertPayment(authenticationInfo, payment, spresult)
        End Function
        
        Public Function UpdatePayment(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal paymentID As String, ByVal payment As SpeedPayLib.SpeedpayNext.PaymentInsertRecord, ByRef spresult As SpeedPayLib.SpeedpayNext.SpeedpayPaymentPostResult) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.UpdatePayment
            Return MyBase.Channel.UpdatePayment(authenticationInfo, paymentID, payment, spresult)
        End Function
        
        Public Function GetRecurringScheduleDetails(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal recurringScheduleID As String, ByVal creditAccount As String, ByRef history() As SpeedPayLib.SpeedpayNext.RecurringScheduleRecord) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetRecurringScheduleDetails
            ' history arrives as an array through ByRef, replacing whatever the caller's variable
            ' held.
            Return MyBase.Channel.GetRecurringScheduleDetails(authenticationInfo, recurringScheduleID, creditAccount, history)
        End Function
        
        Public Function GetPaymentHistory(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal creditAccount As String, ByVal daysBackToSearch As Integer, ByRef history() As SpeedPayLib.SpeedpayNext.PaymentRecord) As Integer Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetPaymentHistory
            ' daysBackToSearch is sent as given, and the records come back in history.
            Return MyBase.Channel.GetPaymentHistory(authenticationInfo, creditAccount, daysBackToSearch, history)
        End Function
        
        Public Function GetCustomer(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal siteId As String, ByVal creditAccount As String, ByVal billingZip As String, ByVal ssn As String, ByVal featureType As SpeedPayLib.SpeedpayNext.RequestFeatureType) As SpeedPayLib.SpeedpayNext.SpeedpayCustomerResult Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetCustomer
            ' Takes the same arguments as GetCustomerAndSettings but returns
            ' SpeedpayCustomerResult.
            Return MyBase.Channel.GetCustomer(authenticationInfo, siteId, creditAccount, billingZip, ssn, featureType)
        End Function
        
        Public Sub GetPaymentDetails(ByVal authenticationInfo As SpeedPayLib.SpeedpayNext.AuthenticationInformation, ByVal creditAccount As String, ByVal paymentId As ULong, ByRef payment As SpeedPayLib.SpeedpayNext.PaymentRecord) Implements SpeedPayLib.SpeedpayNext.SpeedpayExtendedServiceSoap.GetPaymentDetails
            ' The only operation declared as a Sub, so the payment record comes back solely
            ' through the ByRef payment argument. paymentId is an unsigned 64-bit value.
            MyBase.Channel.GetPaymentDetails(authenticationInfo, creditAccount, paymentId, payment)
        End Sub
    End Class
End Namespace
