' Row object for one probation condition of a charge sentence. It adds a Used flag to its base
' class, and the collection's EditProbationConditions uses that flag to mark which rows still
' match the submitted codes, then deletes the rows left unmarked.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information about probation conditions for a record from tblCaseChargeSentence. - Individual Row Class for the tblCaseChargeSentenceProbationCondition Table")> _
Public Class cCaseChargeSentenceProbationCondition
  Inherits cBaseCaseChargeSentenceProbationCondition

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

  ''' <summary>
  ''' EditProbationConditions clears this flag on every row before it marks matches, so the starting
  ''' value of False does not change what that method does.
  ''' </summary>
  Private _used As Boolean = False
  Public Property Used() As Boolean
    Get
      Return _used
    End Get
    Set(value As Boolean)
      _used = value
    End Set
  End Property

End Class
