' Row object for one status of a charge sentence. It copies case identity, charge identity and
' status from a cCaseChargeSentenceStatus, and the collection's Synchronize flags each matched row
' so that unflagged rows can be deleted.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblCaseChargeSentenceSentenceStatus table has no MS_Description Extended Property) - Individual Row Class for the tblCaseChargeSentenceSentenceStatus Table")>
Public Class cCaseChargeSentenceSentenceStatus
  Inherits cBaseCaseChargeSentenceSentenceStatus

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

  ''' <summary>
  ''' Set to True by the collection's Synchronize when a source status matches this row. Rows still
  ''' False after that pass are deleted.
  ''' </summary>
  Public Property ExistsInCaseChargeSentenceStatuses As Boolean = False

  ''' <summary>
  ''' SentenceStatusType is not copied here because it is part of the match key, so the collection
  ''' sets it only on rows it newly creates.
  ''' </summary>
  Public Sub Synchronize(ByVal pCCSS As cCaseChargeSentenceStatus)
    'here we will set the base props
    Dim dCCSS As cCaseChargeSentenceStatus = pCCSS
    Me.CaseChargeID = dCCSS.CaseChargeID
    Me.CaseID = dCCSS.CaseID
    Me.CaseNumber = dCCSS.CaseNumber
    Me.ChargeCount = dCCSS.ChargeCount
    Me.SentenceStatus = dCCSS.SentenceStatus
  End Sub

End Class
