Partial Public Class cCaseFeeInterestDisbursements

End Class
