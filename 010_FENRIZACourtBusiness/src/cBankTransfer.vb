''' <summary>
''' Holds a bank ID fixed at construction plus settable from and to amounts, with no logic of its
''' own.
''' </summary>
Public Class cBankTransfer
    Private _BankID As Integer = 0

    Public Property AmountFrom As Decimal = 0D
    Public Property AmountTo As Decimal = 0D

    Public Sub New(ByVal piBankId As Integer)
        _BankID = piBankId
    End Sub

    Public ReadOnly Property BankID() As Integer
        Get
            Return _BankID
        End Get
    End Property
End Class
