' Adds constructors and a Used flag to the partial cCaseChargeSpecialSentenceProvision. The
' collection's EditSpecialSentenceProvisions clears, sets and checks that flag to keep, reuse or
' delete rows.
Imports FENRIZA.SharedRemoting

Partial Public Class cCaseChargeSpecialSentenceProvision

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

  Private _used As Boolean = True
  Public Property Used() As Boolean
    Get
      Return _used
    End Get
    Set(value As Boolean)
      _used = value
    End Set
  End Property
End Class
