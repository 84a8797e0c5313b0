Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information about the sentence provisions for a record from tblCaseChargeSentence. - Collection of cCaseChargeSentenceSentenceProvision objects for tblCaseChargeSentenceSentenceProvision Table")>
Public Class cCaseChargeSentenceSentenceProvisions
  Inherits cBaseCaseChargeSentenceSentenceProvisions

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
  ''' The source is ordered by Sequence first, so record i takes the sequence and provision of the
  ''' i-th lowest source sequence. Surplus records are deleted and the whole set is saved.
  ''' </summary>
  Public Sub Synchronize(ByVal psentProvs As cCaseChargeSentenceProvisions, pcasechargeSentenceID As Integer)
    psentProvs.Sort("Sequence ASC")
    Dim dcasechargeprov As cCaseChargeSentenceProvision = Nothing
    Dim dcasechargesentenceprov As cCaseChargeSentenceSentenceProvision = Nothing


    For i As Integer = 0 To psentProvs.Count - 1
      dcasechargeprov = psentProvs.Items(i)

      If (Me.Count - 1) >= i Then
        dcasechargesentenceprov = Me.Items(i)
      Else
        dcasechargesentenceprov = Me.CreateNew
      End If

      With dcasechargesentenceprov
        .CaseChargeSentenceID = pcasechargeSentenceID
        .Sequence = dcasechargeprov.Sequence
        .SentenceProvision = dcasechargeprov.SentenceProvision
      End With

    Next

    If Me.Count > psentProvs.Count Then
      For i As Integer = psentProvs.Count To Me.Count - 1
        Items(i).Delete(False)
      Next
    End If

    Me.Save()
  End Sub

  ''' <summary>
  ''' Each key is a provision and the values are ignored. Matching records are kept, unmatched
  ''' keys overwrite unused records before any record is created, and leftovers are deleted. The
  ''' only save is inside Resequence at the end.
  ''' </summary>
  Public Sub EditSentenceProvisions(ByVal pcol As Specialized.NameValueCollection)
    SetUsedOnRecords(False)

    Dim dCaseChargeSentenceSentenceProv As cCaseChargeSentenceSentenceProvision = Nothing

    'First lets identify all existing records that match something that is received. This will ensure that we do not just delete everything and re-add
    'everything.
    For Each key As String In pcol.Keys
      dCaseChargeSentenceSentenceProv = Me.GetBySentenceProvision(key)
      If Not dCaseChargeSentenceSentenceProv Is Nothing Then
        dCaseChargeSentenceSentenceProv.Used = True
      End If
    Next


    'Record a temp collection of all the things that are coming in that we do not already exist so that we can process them for updates first.
    Dim dCaseChargeSentenceSPs As New List(Of String)

    For Each key As String In pcol.Keys
      dCaseChargeSentenceSentenceProv = Me.GetBySentenceProvision(key)
      If dCaseChargeSentenceSentenceProv Is Nothing Then
        dCaseChargeSentenceSPs.Insert(0, key) 'Storing these in reverse order
      End If
    Next

    'Update any existing records to save time, start with the highest item first so that we do not create objects in reverse order.
    If dCaseChargeSentenceSPs.Count > 0 Then
      ' Each pass reuses at most one free record. A key that finds none stays in the list and is
      ' created below.
      For i As Integer = dCaseChargeSentenceSPs.Count - 1 To 0 Step -1
        For Each dItem As cCaseChargeSentenceSentenceProvision In Me
          If Not dItem.Used Then
            'This item does not exist in the submitted item list
            dItem.SentenceProvision = dCaseChargeSentenceSPs(i)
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

        dCaseChargeSentenceSentenceProv = Me.CreateNew()
        With dCaseChargeSentenceSentenceProv
          ' This is the highest sequence plus one, so new provisions follow the existing ones in
          ' submitted order.
          .Sequence = Me.GetNextSequence
          .CaseChargeSentenceID = Me.ParentCaseChargeSentence.CaseChargeSentenceID
          .Used = True
          .SentenceProvision = dCaseChargeSentenceSPs(i)
        End With
        dCaseChargeSentenceSPs.RemoveAt(i)

      Next
    End If

    'Remove unsused items, at this point there should not be any items but always better to be safe, so just iterate through them all.
    For i As Integer = Me.Count - 1 To 0 Step -1
      ' Walking from the end keeps the indices still to visit valid if Delete takes the record
      ' out of the collection.
      Dim dItem As cCaseChargeSentenceSentenceProvision = Me.ElementAt(i)
      If Not dItem.Used Then
        dItem.Delete(False)
      End If
    Next

    'Need to resequence for securities.
    Me.Resequence()
  End Sub

  Private Sub SetUsedOnRecords(pbool As Boolean)
    'Sets the used property on all objects in the collection
    For Each dItem As cCaseChargeSentenceSentenceProvision In Me
      dItem.Used = pbool
    Next
  End Sub

  ''' <summary>
  ''' This sorts the collection by Sequence as a side effect. Example: sequences 2, 5, 9 give 10,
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
  ''' Renumbers from 1 without gaps, keeping the relative order, then saves. Example: 2, 5, 9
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
