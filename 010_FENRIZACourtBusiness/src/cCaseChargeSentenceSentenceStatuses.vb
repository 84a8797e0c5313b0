' Brings the stored sentence-status rows in line with a set of cCaseChargeSentenceStatus items.
' Synchronize clears every row's exists flag, then finds or creates a matching row for each source
' item, marks it and copies the source values into it. Rows left unmarked at the end are deleted
' with Delete(False).
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblCaseChargeSentenceSentenceStatus table has no MS_Description Extended Property) - Collection of cCaseChargeSentenceSentenceStatus objects for tblCaseChargeSentenceSentenceStatus Table")>
Public Class cCaseChargeSentenceSentenceStatuses
  Inherits cBaseCaseChargeSentenceSentenceStatuses

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

  Public Sub Synchronize(ByVal pSentStatuses As cCaseChargeSentenceStatuses, ByVal pID As Integer)
    'Make sure that they all exist.
    ResetExists()
    Dim bOneDeleted As Boolean = False
    Dim dCCSStat As cCaseChargeSentenceStatus = Nothing
    Dim dSentStatus As cCaseChargeSentenceSentenceStatus = Nothing
    'Now Perform Exists Check On All New Items and add any.
    For i As Integer = 0 To pSentStatuses.Count - 1
      dCCSStat = pSentStatuses.ElementAt(i)
      ' A row matches on charge ID, charge count and status type, plus either case number or case
      ' ID. For example, a row with the same CaseID but a different CaseNumber still matches.
      dSentStatus = Me.Where(Function(x) x.CaseChargeID = dCCSStat.CaseChargeID AndAlso (x.CaseNumber = dCCSStat.CaseNumber OrElse x.CaseID = dCCSStat.CaseID) AndAlso x.ChargeCount = dCCSStat.ChargeCount AndAlso x.SentenceStatusType = dCCSStat.SentenceStatusType).FirstOrDefault()
      If dSentStatus Is Nothing Then
        ' The status type is set only on new rows, because existing matches already hold it and
        ' the row's Synchronize does not copy it.
        dSentStatus = Me.CreateNew
        dSentStatus.SentenceStatusType = dCCSStat.SentenceStatusType
      End If
      dSentStatus.ExistsInCaseChargeSentenceStatuses = True
      dSentStatus.Synchronize(dCCSStat)
    Next

    ' The IDs of unmatched rows are collected into a list before any Delete, so the query never
    ' runs over a collection that is changing.
    Dim tmp As List(Of Integer) = (From x In Me Where x.ExistsInCaseChargeSentenceStatuses = False Select x.CaseChargeSentenceSentenceStatusID).ToList()
    For i As Integer = 0 To tmp.Count - 1
      Me.Item(tmp(i)).Delete(False)
    Next
  End Sub

  Private Sub ResetExists()
    'Just iterates through the collection and sets this value on all items to false
    For i As Integer = 0 To Me.Count - 1
      Me.ElementAt(i).ExistsInCaseChargeSentenceStatuses = False
    Next
  End Sub

End Class
