Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information about probation conditions for a record from tblCaseChargeSentence. - Collection of cCaseChargeSentenceProbationCondition objects for tblCaseChargeSentenceProbationCondition Table")> _
Public Class cCaseChargeSentenceProbationConditions
  Inherits cBaseCaseChargeSentenceProbationConditions

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

  ''' <summary>
  ''' Matches by position in the source's current order: record i takes the condition code of
  ''' source item i, missing records are created and records past the source count are deleted.
  ''' Example: 2 source items and 4 records leave records 0 and 1 updated and records 2 and 3
  ''' deleted.
  ''' </summary>
  Public Sub Synchronize(ByVal pprobconds As cCaseChargeProbationConditions, pcasechargeSentenceID As Integer)
    Dim dcasechargeprobcond As cCaseChargeProbationCondition = Nothing
    Dim dcasechargesentenceprobcond As cCaseChargeSentenceProbationCondition = Nothing


    For i As Integer = 0 To pprobconds.Count - 1
      dcasechargeprobcond = pprobconds.Items(i)

      If (Me.Count - 1) >= i Then
        dcasechargesentenceprobcond = Me.Items(i)
      Else
        dcasechargesentenceprobcond = Me.CreateNew
      End If

      With dcasechargesentenceprobcond
        .CaseChargeSentenceID = pcasechargeSentenceID
        .ProbationConditionCode = dcasechargeprobcond.ProbationConditionCode
      End With

    Next

    If Me.Count > pprobconds.Count Then
      For i As Integer = pprobconds.Count To Me.Count - 1
        Items(i).Delete(False)
      Next
    End If

    Me.Save()
  End Sub

  Public Sub EditProbationConditions(pCol As Specialized.NameValueCollection)
    ' Used marks the records to keep. Clearing it first stops a flag from an earlier pass from
    ' keeping a record that no longer matches.
    Me.SetUsedOnRecords(False)


    Dim dCaseChargeSentenceProbCond As cCaseChargeSentenceProbationCondition = Nothing

    'First lets identify all existing records that match something that is received. This will ensure that we do not just delete everything and re-add
    'everything.
    For Each key As String In pCol.Keys
      ' Keys are the condition codes and the values are ignored. A NameValueCollection holds
      ' each key once, so a repeated code counts once.
      dCaseChargeSentenceProbCond = Me.GetByProbationConditionCode(key)
      If Not dCaseChargeSentenceProbCond Is Nothing Then
        dCaseChargeSentenceProbCond.Used = True
      End If
    Next


    'Record a temp collection of all the things that are coming in that we do not already exist so that we can process them for updates first.
    Dim dProbConds As New List(Of String)

    For Each key As String In pCol.Keys
      dCaseChargeSentenceProbCond = Me.GetByProbationConditionCode(key)
      If dCaseChargeSentenceProbCond Is Nothing Then
        dProbConds.Insert(0, key) 'Storing these in reverse order
      End If
    Next

    'Update any existing records to save time, start with the highest item first so that we do not create objects in reverse order.
    If dProbConds.Count > 0 Then
      ' Keys were stored in reverse, so walking down from the last index handles them in
      ' submitted order. Example: new A, B, C are held as C, B, A, and i = 2 gives A first.
      For i As Integer = dProbConds.Count - 1 To 0 Step -1
        For Each dItem As cCaseChargeSentenceProbationCondition In Me
          If Not dItem.Used Then
            'This item does not exist in the submitted item list
            dItem.ProbationConditionCode = dProbConds(i)
            dItem.Used = True
            ' Only indices below i are still to be visited, so removing at i does not skip a
            ' key. Exit For reuses at most one record per key.
            dProbConds.RemoveAt(i)
            Exit For
          End If
        Next
      Next
    End If

    'Add any things that did not already exist.
    If dProbConds.Count > 0 Then
      For i As Integer = dProbConds.Count - 1 To 0 Step -1

        dCaseChargeSentenceProbCond = Me.CreateNew()
        With dCaseChargeSentenceProbCond
          .CaseChargeSentenceID = Me.ParentCaseChargeSentence.CaseChargeSentenceID
          .Used = True
          .ProbationConditionCode = dProbConds(i)
        End With
        dProbConds.RemoveAt(i)

      Next
    End If

    'Remove unsused items, at this point there should not be any items but always better to be safe, so just iterate through them all.
    For Each dItem As cCaseChargeSentenceProbationCondition In Me
      ' A record stays unused here when fewer keys arrived than records existed. An empty
      ' submission deletes every record.
      If Not dItem.Used Then
        dItem.Delete(False)
      End If
    Next

    Me.Save()
  End Sub

  Private Sub SetUsedOnRecords(value As Boolean)
    For Each dCCSPC As cCaseChargeSentenceProbationCondition In Me
      dCCSPC.Used = value
    Next
  End Sub
End Class
