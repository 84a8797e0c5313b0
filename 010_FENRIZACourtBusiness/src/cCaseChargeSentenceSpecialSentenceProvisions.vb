Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information for the special sentence provisions for a record from tblCaseChargeSentence. - Collection of cCaseChargeSentenceSpecialSentenceProvision objects for tblCaseChargeSentenceSpecialSentenceProvision Table")>
Public Class cCaseChargeSentenceSpecialSentenceProvisions
  Inherits cBaseCaseChargeSentenceSpecialSentenceProvisions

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
  ''' The source is ordered by Sequence first, so record i takes the sequence and special
  ''' provision of the i-th lowest source sequence. Surplus records are deleted and the whole set
  ''' is saved.
  ''' </summary>
  Public Sub Synchronize(ByVal pspecialSentProvs As cCaseChargeSpecialSentenceProvisions, pcasechargeSentenceID As Integer)
    pspecialSentProvs.Sort("Sequence ASC")
    Dim dcasechargespecialprov As cCaseChargeSpecialSentenceProvision = Nothing
    Dim dcasechargesentencespecialprov As cCaseChargeSentenceSpecialSentenceProvision = Nothing


    For i As Integer = 0 To pspecialSentProvs.Count - 1
      dcasechargespecialprov = pspecialSentProvs.Items(i)

      If (Me.Count - 1) >= i Then
        dcasechargesentencespecialprov = Me.Items(i)
      Else
        dcasechargesentencespecialprov = Me.CreateNew
      End If

      With dcasechargesentencespecialprov
        .CaseChargeSentenceID = pcasechargeSentenceID
        .Sequence = dcasechargespecialprov.Sequence
        .SpecialSentenceProvision = dcasechargespecialprov.SpecialSentenceProvision
      End With

    Next

    If Me.Count > pspecialSentProvs.Count Then
      For i As Integer = pspecialSentProvs.Count To Me.Count - 1
        Items(i).Delete(False)
      Next
    End If

    Me.Save()
  End Sub

  ''' <summary>
  ''' Each key is a special provision and the values are ignored. Matching records are kept,
  ''' unmatched keys overwrite unused records before any record is created, and leftovers are
  ''' deleted. The only save is inside Resequence at the end.
  ''' </summary>
  Public Sub EditSpecialSentenceProvisions(ByVal pcol As Specialized.NameValueCollection)
    SetUsedOnRecords(False)

    Dim dCaseChargeSentenceSpecSentProv As cCaseChargeSentenceSpecialSentenceProvision = Nothing

    'First lets identify all existing records that match something that is received. This will ensure that we do not just delete everything and re-add
    'everything.
    For Each key As String In pcol.Keys
      dCaseChargeSentenceSpecSentProv = Me.GetBySpecialSentenceProvision(key)
      If Not dCaseChargeSentenceSpecSentProv Is Nothing Then
        dCaseChargeSentenceSpecSentProv.Used = True
      End If
    Next


    'Record a temp collection of all the things that are coming in that we do not already exist so that we can process them for updates first.
    Dim dCaseChargeSentenceSPs As New List(Of String)

    For Each key As String In pcol.Keys
      dCaseChargeSentenceSpecSentProv = Me.GetBySpecialSentenceProvision(key)
      If dCaseChargeSentenceSpecSentProv Is Nothing Then
        dCaseChargeSentenceSPs.Insert(0, key) 'Storing these in reverse order
      End If
    Next

    'Update any existing records to save time, start with the highest item first so that we do not create objects in reverse order.
    If dCaseChargeSentenceSPs.Count > 0 Then
      ' Walking down from the last index undoes the reversed storage, so keys are handled in
      ' submitted order. Each pass reuses at most one free record.
      For i As Integer = dCaseChargeSentenceSPs.Count - 1 To 0 Step -1
        For Each dItem As cCaseChargeSentenceSpecialSentenceProvision In Me
          If Not dItem.Used Then
            'This item does not exist in the submitted item list
            dItem.SpecialSentenceProvision = dCaseChargeSentenceSPs(i)
            dItem.Used = True
            dCaseChargeSentenceSPs.RemoveAt(i)
            Exit For
          End If
        Next
      Next
    End If

    'Add any things that did not already exist.
    If dCaseChargeSentenceSPs.Count > 0 Then
      For i As Integer = dCaseChargeSentenceSPs.Count - 1 To 0 Step -1

        dCaseChargeSentenceSpecSentProv = Me.CreateNew()
        With dCaseChargeSentenceSpecSentProv
          ' This is the highest sequence plus one, so new provisions follow the existing ones in
          ' submitted order.
          .Sequence = Me.GetNextSequence
          .CaseChargeSentenceID = Me.ParentCaseChargeSentence.CaseChargeSentenceID
          .Used = True
          .SpecialSentenceProvision = dCaseChargeSentenceSPs(i)
        End With
        dCaseChargeSentenceSPs.RemoveAt(i)

      Next
    End If

    'Remove unsused items, at this point there should not be any items but always better to be safe, so just iterate through them all.
    For i As Integer = Me.Count - 1 To 0 Step -1
      ' Walking from the end keeps the indices still to visit valid if Delete takes the record
      ' out of the collection.
      Dim dItem As cCaseChargeSentenceSpecialSentenceProvision = Me.ElementAt(i)
      If Not dItem.Used Then
        dItem.Delete(False)
      End If
    Next

    'Need to resequence for securities.
    Me.Resequence()
  End Sub

  Private Sub SetUsedOnRecords(pbool As Boolean)
    'Sets the used property on all objects in the collection
    For Each dItem As cCaseChargeSentenceSpecialSentenceProvision In Me
      dItem.Used = pbool
    Next

  End Sub

  ''' <summary>
  ''' This sorts the collection by Sequence as a side effect. Example: sequences 3, 4, 8 give 9,
  ''' and an empty collection gives 1.
  ''' </summary>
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
  ''' Renumbers from 1 without gaps, keeping the relative order, then saves. Example: 3, 4, 8
  ''' become 1, 2, 3.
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
