Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information regarding special sentence provisions for a casecharge. - Collection of cCaseChargeSpecialSentenceProvision objects for tblCaseChargeSpecialSentenceProvision Table")>
Public Class cCaseChargeSpecialSentenceProvisions
  Inherits cBaseCaseChargeSpecialSentenceProvisions

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

  ''' <summary>
  ''' This is the same edit pass as the sentence-level list, but new records link to whichever
  ''' parent owns this collection. An empty submission deletes every record.
  ''' </summary>
  Public Sub EditSpecialSentenceProvisions(ByVal pcol As Specialized.NameValueCollection)
    SetUsedOnRecords(False)

    Dim dCaseChargeSpecialSentenceProv As cCaseChargeSpecialSentenceProvision = Nothing

    'First lets identify all existing records that match something that is received. This will ensure that we do not just delete everything and re-add
    'everything.
    For Each key As String In pcol.Keys
      dCaseChargeSpecialSentenceProv = Me.GetBySpecialSentenceProvision(key)
      If Not dCaseChargeSpecialSentenceProv Is Nothing Then
        dCaseChargeSpecialSentenceProv.Used = True
      End If
    Next


    'Record a temp collection of all the things that are coming in that we do not already exist so that we can process them for updates first.
    Dim dCaseChargeSpecialSentenceSPs As New List(Of String)

    For Each key As String In pcol.Keys
      dCaseChargeSpecialSentenceProv = Me.GetBySpecialSentenceProvision(key)
      If dCaseChargeSpecialSentenceProv Is Nothing Then
        dCaseChargeSpecialSentenceSPs.Insert(0, key) 'Storing these in reverse order
      End If
    Next

    'Update any existing records to save time, start with the highest item first so that we do not create objects in reverse order.
    If dCaseChargeSpecialSentenceSPs.Count > 0 Then
      ' Walking down from the last index undoes the reversed storage. Each pass reuses at most
      ' one free record, and keys that find none are created below.
      For i As Integer = dCaseChargeSpecialSentenceSPs.Count - 1 To 0 Step -1
        For Each dItem As cCaseChargeSpecialSentenceProvision In Me
          If Not dItem.Used Then
            'This item does not exist in the submitted item list
            dItem.SpecialSentenceProvision = dCaseChargeSpecialSentenceSPs(i)
            dItem.Used = True
            dCaseChargeSpecialSentenceSPs.RemoveAt(i)
            Exit For
          End If
        Next
      Next
    End If

    'Add any things that did not already exist.
    If dCaseChargeSpecialSentenceSPs.Count > 0 Then
      For i As Integer = dCaseChargeSpecialSentenceSPs.Count - 1 To 0 Step -1

        dCaseChargeSpecialSentenceProv = Me.CreateNew()
        With dCaseChargeSpecialSentenceProv
          ' This is the highest sequence plus one, so additions follow the existing provisions.
          .Sequence = Me.GetNextSequence

          ' A new record is linked to a charge or to a recommendation. For any other parent,
          ' neither ID is set.
          If TypeOf Me.ParentItem Is cCaseCharge Then
            .CaseChargeID = Me.ParentCaseCharge.CaseChargeID
          ElseIf TypeOf Me.ParentItem Is cCaseChargeRecommendation Then
            .CaseChargeRecommendationID = Me.ParentItem.ID
          End If

          .Used = True
          .SpecialSentenceProvision = dCaseChargeSpecialSentenceSPs(i)
        End With
        dCaseChargeSpecialSentenceSPs.RemoveAt(i)

      Next
    End If

    'Remove unsused items, at this point there should not be any items but always better to be safe, so just iterate through them all.
    For i As Integer = Me.Count - 1 To 0 Step -1
      ' Walking from the end keeps the indices still to visit valid if Delete takes the record
      ' out of the collection.
      Dim dItem As cCaseChargeSpecialSentenceProvision = Me.ElementAt(i)
      If Not dItem.Used Then
        dItem.Delete(False)
      End If
    Next

    'Need to resequence for securities.
    Me.Resequence()
  End Sub

  Private Sub SetUsedOnRecords(pbool As Boolean)
    'Sets the used property on all objects in the collection
    For Each dItem As cCaseChargeSpecialSentenceProvision In Me
      dItem.Used = pbool
    Next

  End Sub

  Public Function GetNextSequence() As Integer
    'Return the next sequence number
    If Me.Count > 0 Then
      Me.Sort("Sequence")
      Return Me.Items(Me.Count - 1).Sequence + 1
    Else
      Return 1
    End If
  End Function

  ''' <summary>
  ''' Renumbers from 1 in sequence order and saves. It is the only save in
  ''' EditSpecialSentenceProvisions.
  ''' </summary>
  Public Sub Resequence()
    'Resequence this list by sequence number
    Me.Sort("Sequence")
    For i As Integer = 0 To Me.Count - 1
      Items(i).Sequence = i + 1
    Next

    'Save
    Me.Save()
  End Sub


End Class
