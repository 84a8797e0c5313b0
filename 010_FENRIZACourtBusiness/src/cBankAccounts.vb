Partial Public Class cBankAccounts
End Class
