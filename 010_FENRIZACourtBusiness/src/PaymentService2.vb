Imports SydeRen

''' <summary>
''' Payment import and processing for one service (a tblService row): the service's own settings
''' (tblServiceSetting rows of that ServiceID) give the payment type and the cashier, in place of the
''' "Payment Service" settings that PaymentService reads; the import and the receipt are PaymentService's.
''' Its caller is 053's BMCreditCardSvc.PostPayment.
''' </summary>
Public Class PaymentService2

    Private ReadOnly _globals As cGlobal
    Private ReadOnly _serviceID As Integer
    Private ReadOnly _log As Action(Of String, String)

    ''' <param name="log">Optional: receives (info, error text) lines; Nothing writes to the service log of the service.</param>
    Public Sub New(ByVal globals As cGlobal, ByVal serviceID As Integer, ByVal log As Action(Of String, String))
        _globals = globals
        _serviceID = serviceID
        _log = log
    End Sub

    ''' <summary>The value of one setting of this service; Nothing when the service has no such setting.</summary>
    Public Function GetServiceSetting(ByVal settingName As String) As String
        Dim setting = _globals.ServiceSettings.FirstOrDefault(
            Function(x) x.ServiceID = _serviceID AndAlso String.Equals(x.SettingName, settingName, StringComparison.OrdinalIgnoreCase))
        Return If(setting Is Nothing, Nothing, setting.SettingValue)
    End Function

    Private Sub ApplyServiceSettings(ByVal payment As PaymentDTO)
        If payment.PaymentTypeID <= 0 Then
            payment.PaymentTypeID = ElvaRo.Conversion.CIntFromObj(GetServiceSetting("PaymentTypeID"))
        End If
        If payment.CashierPartyID <= 0 Then
            payment.CashierPartyID = ElvaRo.Conversion.CIntFromObj(GetServiceSetting("CashierByID"))
        End If
    End Sub

    Private Sub WriteLog(ByVal info As String, ByVal errorText As String)
        If _log IsNot Nothing Then
            _log(info, errorText)
        Else
            Dim service = _globals.Services.FirstOrDefault(Function(x) x.ServiceID = _serviceID)
            _globals.WriteToServiceLog(info, If(service Is Nothing, "Payment Service", service.ServiceName), errorText)
        End If
    End Sub

    ''' <summary>Stores the payment in its import table (payment.Source) and returns the new row's id (0 when not stored).</summary>
    Public Function ImportPaymentAndGetId(ByVal payment As PaymentDTO) As Integer
        ApplyServiceSettings(payment)
        Dim paymentId As Integer = PaymentService.ImportPaymentAndGetId(_globals, payment)
        If paymentId <= 0 Then
            WriteLog("Payment not imported " & payment.Source & " " & payment.ReferenceNumber, "")
        End If
        Return paymentId
    End Function

    ''' <summary>Finds the payment's case and records the transaction and receipt.</summary>
    Public Sub ProcessPaymentRecord(ByVal payment As PaymentDTO)
        ApplyServiceSettings(payment)
        PaymentService.ProcessPaymentRecord(_globals, payment)
    End Sub

End Class
