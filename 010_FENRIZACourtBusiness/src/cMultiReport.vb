' Builds the item lists behind a multi-print report run and maps each run number to one
' combination of selected items. Assigning Query runs Setup, which scans the query's MultiPrint
' fields and, through AddMultiSelect, gathers and filters candidate items for each one. Each
' field's list is filed either as print-all or as user-selectable. SelectItems then narrows these
' lists against pipe-separated IDs saved in the QuerySaveHeader, and copies the chosen selectable
' items into a separate selected map. RunCount and SelectedItems read only that selected map, so
' they give meaningful results only after SelectItems. Run numbers are 1-based and step through
' the combinations like an odometer.
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting

Public Class cMultiReport
    Implements IDisposable

    ''' <summary>
    ''' Candidate items per MultiPrint query field ID for user-selectable fields, meaning any
    ''' MultiPrintOption other than 1; Enabled and MultiRunCollection expose this map.
    ''' </summary>
    Private _selectcol As New SortedList(Of Integer, List(Of FENRIZABaseClassItem))
    ''' <summary>
    ''' Query field for each key of _selectcol, filled alongside it in AddMultiSelect.
    ''' </summary>
    Private _selectedColQuery As New SortedList(Of Integer, cQueryField)
    ''' <summary>
    ''' Candidate items per field ID for fields with MultiPrintOption 1, where every item is
    ''' printed; SelectItemsMulti trims these lists in place to the saved IDs.
    ''' </summary>
    Private _multiPrintAllList As New SortedList(Of Integer, List(Of FENRIZABaseClassItem))
    ''' <summary>
    ''' Items actually chosen per selectable field ID, copied from _selectcol by SelectItemsSingle;
    ''' RunCount and SelectedItems read only this map.
    ''' </summary>
    Private _selectedcol As New SortedList(Of Integer, List(Of FENRIZABaseClassItem))
    ''' <summary>
    ''' Per field ID, how many consecutive runs keep the same item; DetermineFactors builds it on
    ''' demand and Setup resets it to Nothing.
    ''' </summary>
    Private factors As SortedList(Of Integer, Integer) = Nothing
    Private _query As cQuery = Nothing
    ''' <summary>
    ''' Makes the parameterless SelectItems run only once per Setup, so saved IDs are not applied
    ''' twice.
    ''' </summary>
    Private _itemsselected As Boolean = False

    ''' <summary>
    ''' Query is assigned first and its setter runs Setup; Setup does not read QuerySaveHeader, so
    ''' assigning that afterwards does not change what Setup builds.
    ''' </summary>
    Public Sub New(pquery As cQuery, qsh As cQuerySaveHeader)
        Me.Query = pquery
        Me.QuerySaveHeader = qsh
    End Sub

    Public ReadOnly Property MultiPrintAllList() As SortedList(Of Integer, List(Of FENRIZABaseClassItem))
        Get
            Return _multiPrintAllList
        End Get
    End Property

    Public ReadOnly Property Enabled() As Boolean
        Get
            Return _selectcol.Count > 0
        End Get
    End Property

    Public Property Query() As cQuery
        Get
            Return _query
        End Get
        Set(ByVal pQuery As cQuery)
            ' Replacing the query rebuilds every list from scratch, and assigning Nothing only
            ' empties them, which Dispose relies on.
            _query = pQuery
            Me.Setup()

        End Set
    End Property

    Public Property QuerySaveHeader As cQuerySaveHeader

    Public ReadOnly Property MultiRunCollection() As SortedList(Of Integer, List(Of FENRIZABaseClassItem))
        Get
            Return _selectcol
        End Get
    End Property

    ''' <summary>
    ''' Multiplies the sizes of the selected lists to get the number of combinations. Any empty list
    ''' makes the result 0, and so does an empty map. Example: selected counts of 2 and 3 give 6
    ''' runs.
    ''' </summary>
    Public ReadOnly Property RunCount() As Integer
        Get
            Dim lCnt As Integer = 0
            Dim alRunCount As Integer = 0
            For Each lK As Integer In _selectedcol.Keys
                lCnt = _selectedcol(lK).Count
                If lCnt = 0 Then
                    alRunCount = 0
                    Exit For
                Else
                    If alRunCount = 0 Then
                        alRunCount = lCnt
                    Else
                        alRunCount = alRunCount * lCnt
                    End If
                End If
            Next
            Return alRunCount
        End Get
    End Property

    ''' <summary>
    ''' Clears all derived state before rebuilding, so a repeated call cannot make SortedList.Add
    ''' fail on a key that is already present.
    ''' </summary>
    Private Sub Setup()
        _multiPrintAllList.Clear()
        _selectedColQuery.Clear()

        _selectcol.Clear()
        _selectedcol.Clear()
        _itemsselected = False
        If factors IsNot Nothing Then
            factors.Clear()
            factors = Nothing
        End If

        If _query Is Nothing Then Exit Sub
        For Each lQueryField As cQueryField In Me.Query.QueryFields
            ' The FieldType match ignores case.
            If String.Compare(lQueryField.FieldType, "MultiPrint", True) = 0 Then
                'we have a multi print field
                'we should only show if there is not already a value at the multiprintqueryfieldid
                If Me.Query.QueryFields(lQueryField.MultiPrintQueryFieldID).FieldValue Is Nothing OrElse Me.Query.QueryFields(lQueryField.MultiPrintQueryFieldID).FieldValue.ToString().Trim = "" Then
                    AddMultiSelect(lQueryField, Me.Query)
                End If
            End If
        Next
    End Sub

    Public Sub AddMultiSelect(pqueryField As Business.cQueryField, pquery As cQuery)
        'we need to get the parent collection whose list this field belongs to
        'this is not nessesarily an easy task though. we have to see if we can find somewhere in the chain a global or a collectiontypeobject
        'then we will know the collection that this object came from and we can then prepare the multiprint object

        Dim llist As New List(Of FENRIZABaseClassItem)
        Dim lParentChildCollection As IPTGBaseClassCollection
        ' Candidates come from one of three sources. A global property containing {{ is evaluated
        ' as a parser expression with the field's source object as owner. Any other global
        ' property names a global collection. With no global property, the candidates are every
        ' child collection of the source object whose type matches the FieldObject of the target
        ' query field.
        If pqueryField.MultiPrintGlobalProperty.Trim.Length > 0 Then
            If pqueryField.MultiPrintGlobalProperty.Contains("{{") Then
                Using lParser As New ElvaRo.FENRIZAParser(False, False)
                    lParser.OwnerObject = pqueryField.SourceObject
                    lParser.Text = pqueryField.MultiPrintGlobalProperty
                    ' TryCast leaves the list empty when the expression does not yield a
                    ' collection.
                    lParentChildCollection = TryCast(lParser.Eval(), IPTGBaseClassCollection)
                    If Not lParentChildCollection Is Nothing Then
                        For Each litem As FENRIZABaseClassItem In lParentChildCollection.InnerList
                            llist.Add(litem)
                        Next
                    End If
                End Using
            Else
                lParentChildCollection = pqueryField.GlobalClass.GetGlobalCollection(pqueryField.MultiPrintGlobalProperty)
                For Each litem As FENRIZABaseClassItem In lParentChildCollection.InnerList
                    llist.Add(litem)
                Next
            End If
        Else
            'look for a query field with field ID =MultiPrintQueryFieldID
            Dim lQueryField As Business.cQueryField = pquery.QueryFields.GetByID(pqueryField.MultiPrintQueryFieldID)
            If Not lQueryField Is Nothing Then
                Dim lType As Type = Global.FENRIZA.Court.Business.cGlobal.GetTypeByFullName(lQueryField.FieldObject)
                For Each lCollection As IPTGBaseClassCollection In pqueryField.SourceObject.GetChildCollection(lType, True)
                    For Each litem As FENRIZABaseClassItem In lCollection.InnerList
                        llist.Add(litem)
                    Next
                Next
            End If
        End If

        'we may have a conditional compare that will just select certain objects in the list
        'we want to enforce that we are actually selecting the objects that we should
        If pqueryField.MultiPrintConditionalCompare.Trim.Length > 0 Then
            Using parser As New ElvaRo.FENRIZAParser(False, False)
                parser.Text = pqueryField.MultiPrintConditionalCompare.Trim
                ' Walks backwards so RemoveAt does not shift items that are still to be checked.
                For cnt As Integer = llist.Count - 1 To 0 Step -1
                    parser.OwnerObject = llist(cnt)
                    If cAutoDocketField.Compare(pqueryField.MultiPrintConditionalCompare, llist(cnt), TryCast(pqueryField.SourceObject, cCase), pqueryField.GlobalClass, pqueryField, parser) = False Then
                        llist.RemoveAt(cnt)
                    End If
                Next
            End Using
        End If

        ' Option 1 means every remaining item is printed, and any other value makes the field
        ' user-selectable. SortedList.Add throws if the same QueryFieldID is added twice between
        ' Setups.
        Select Case pqueryField.MultiPrintOption
            Case 1
                _multiPrintAllList.Add(pqueryField.QueryFieldID, llist)
            Case Else 'user selectable option
                _selectcol.Add(pqueryField.QueryFieldID, llist)
                _selectedColQuery.Add(pqueryField.QueryFieldID, pqueryField)
        End Select
    End Sub

    ''' <summary>
    ''' Returns, for one 1-based run number, the item picked from each selected list, keyed by field
    ''' ID. Factors are computed on the first call and reused until Setup, so the selected lists
    ''' must be final before that call.
    ''' </summary>
    Public Function SelectedItems(ByVal runcountnumber As Integer) As SortedList(Of Integer, FENRIZABaseClassItem)
        If factors Is Nothing Then
            DetermineFactors()
        End If
        Dim lreturnlist As New SortedList(Of Integer, FENRIZABaseClassItem)

        For Each lKey As Integer In factors.Keys
            lreturnlist.Add(lKey, _selectedcol.Item(lKey).Item(DetermineIndex(lKey, runcountnumber)))
        Next
        Return lreturnlist
    End Function

    ''' <summary>
    ''' First stores running products of the list sizes, then divides the total by each one to get
    ''' how many runs each item lasts. Example: key A with 2 items and key B with 3 give running
    ''' products 2 and 6, a total of 6, and factors A=3 and B=1. An empty list makes the total 0, so
    ''' every factor becomes 0.
    ''' </summary>
    Public Sub DetermineFactors()
        factors = New SortedList(Of Integer, Integer)
        Dim lfactor As Integer = 1
        Dim lKey As Integer = 0
        For Index As Integer = 0 To _selectedcol.Keys.Count - 1
            lKey = _selectedcol.Keys.Item(Index)
            lfactor = lfactor * _selectedcol.Item(lKey).Count
            factors.Add(lKey, lfactor)
        Next
        For Index As Integer = 0 To factors.Keys.Count - 1
            lKey = factors.Keys.Item(Index)
            If factors.Item(lKey) <> 0 Then
                factors.Item(lKey) = ElvaRo.Conversion.CIntFromObj(lfactor / factors.Item(lKey))
            Else
                factors.Item(lKey) = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps a run number to a list index: ceiling(run / factor) - 1 counts the completed blocks,
    ''' and Mod wraps around the list. With factors A=3 and B=1, run 4 gives A index (2-1) Mod 2 = 1
    ''' and B index 3 Mod 3 = 0; run 6 gives A index 1 and B index 2.
    ''' </summary>
    Private Function DetermineIndex(ByVal key As Integer, ByVal runcountnumber As Integer) As Integer
        Return ElvaRo.Conversion.CIntFromObj((Math.Ceiling(runcountnumber / Me.factors.Item(key)) - 1) Mod _selectedcol.Item(key).Count)
    End Function

    ''' <summary>
    ''' Selectable fields go to SelectItemsSingle and print-all fields go to SelectItemsMulti.
    ''' </summary>
    Public Sub SelectItems()
        If _itemsselected Then Exit Sub
        For Each lkey As Integer In _selectcol.Keys
            SelectItems(lkey, False)
        Next
        For Each lkey As Integer In _multiPrintAllList.Keys
            SelectItems(lkey, True)
        Next
        _itemsselected = True
    End Sub

    Public Sub SelectItems(ByVal key As Integer, ByVal forAll As Boolean)
        'this will handle the saved query data
        If forAll Then
            SelectItemsMulti(key, forAll)
        Else
            SelectItemsSingle(key)
        End If
    End Sub

    ''' <summary>
    ''' Finds the saved entry whose QueryFieldID matches the field's MultiPrintQueryFieldID. A
    ''' non-blank saved value such as 5|12 trims the list in place to the items with those IDs.
    ''' Otherwise an existing blank entry is filled with the IDs of every item in the list, joined
    ''' by |, so a later call finds a non-blank value.
    ''' </summary>
    Public Sub SelectItemsMulti(ByVal key As Integer, ByVal forAll As Boolean)
        Dim llist As SortedList(Of Integer, List(Of FENRIZABaseClassItem)) = If(forAll, _multiPrintAllList, _selectcol)
        ' Makes sure the key exists so the llist(key) lookups below cannot fail with a missing
        ' key.
        If llist.ContainsKey(key) = False Then llist.Add(key, New List(Of FENRIZABaseClassItem))

        Dim usingsavedquerydata As Boolean = False

        'if there is saved values for this item, add to list using the saved values

        If Me.QuerySaveHeader Is Nothing = False Then
            Dim lQuerySave As cQuerySave = (From x In Me.QuerySaveHeader.QuerySaves Where x.QueryFieldID = Me.Query.QueryFields.Item(key).MultiPrintQueryFieldID).FirstOrDefault
            If lQuerySave Is Nothing = False Then
                If lQuerySave.EnteredValue.Trim.Length > 0 Then
                    Dim larr = Split(lQuerySave.EnteredValue, "|")
                    ' IDs are compared as strings against the split saved value.
                    For lcnt As Integer = llist.Item(key).Count - 1 To 0 Step -1
                        If Not larr.Contains(llist(key).Item(lcnt).ID.ToString) Then
                            llist.Item(key).RemoveAt(lcnt)
                        End If
                    Next
                    usingsavedquerydata = True
                End If
            End If
        End If

        If usingsavedquerydata = False Then

            If Me.QuerySaveHeader Is Nothing = False Then
                Dim lQuerySave As cQuerySave = (From x In Me.QuerySaveHeader.QuerySaves Where x.QueryFieldID = Me.Query.QueryFields.Item(key).MultiPrintQueryFieldID).FirstOrDefault
                If lQuerySave Is Nothing = False Then
                    Dim lsb As New System.Text.StringBuilder
                    For Each lCollectionItem As IPTGBaseClassItem In llist(key)
                        lsb.AppendFormat("{0}{1}", If(lsb.Length > 0, "|", ""), lCollectionItem.ID)
                    Next
                    lQuerySave.EnteredValue = lsb.ToString
                    lsb.Length = 0
                    lsb = Nothing
                End If
                lQuerySave = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike SelectItemsMulti, this leaves _selectcol intact and copies the matching items into
    ''' _selectedcol. The backward loop stores them in reverse candidate order, and that order
    ''' decides which combination each run number gets. Without a non-blank saved value nothing is
    ''' copied, so the list stays empty and RunCount is 0.
    ''' </summary>
    Public Sub SelectItemsSingle(ByVal key As Integer)
        If _selectedcol.ContainsKey(key) = False Then _selectedcol.Add(key, New List(Of FENRIZABaseClassItem))

        Dim usingsavedquerydata As Boolean = False

        'if there is saved values for this item, add selected items using the saved values

        If Me.QuerySaveHeader Is Nothing = False Then
            Dim lQuerySave As cQuerySave = (From x In Me.QuerySaveHeader.QuerySaves Where x.QueryFieldID = Me.Query.QueryFields.Item(key).MultiPrintQueryFieldID).FirstOrDefault
            If lQuerySave Is Nothing = False Then
                If lQuerySave.EnteredValue.Trim.Length > 0 Then
                    Dim larr = Split(lQuerySave.EnteredValue, "|")
                    For lcnt As Integer = _selectcol.Item(key).Count - 1 To 0 Step -1
                        If larr.Contains(_selectcol.Item(key).Item(lcnt).ID.ToString) Then
                            _selectedcol.Item(key).Add(_selectcol.Item(key).Item(lcnt))
                        End If
                    Next
                    usingsavedquerydata = True
                End If
            End If
        End If

        If usingsavedquerydata = False Then

            If Me.QuerySaveHeader Is Nothing = False Then
                Dim lQuerySave As cQuerySave = (From x In Me.QuerySaveHeader.QuerySaves Where x.QueryFieldID = Me.Query.QueryFields.Item(key).MultiPrintQueryFieldID).FirstOrDefault
                If lQuerySave Is Nothing = False Then
                    Dim lsb As New System.Text.StringBuilder
                    ' The saved entry is written from the selected list, not from the candidates.
                    For Each lCollectionItem As IPTGBaseClassItem In _selectedcol.Item(key)
                        lsb.AppendFormat("{0}{1}", If(lsb.Length > 0, "|", ""), lCollectionItem.ID)
                    Next
                    lQuerySave.EnteredValue = lsb.ToString
                    lsb.Length = 0
                    lsb = Nothing
                End If
                lQuerySave = Nothing
            End If

        End If

    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Setting Query to Nothing runs Setup through the setter, which also clears the remaining
        ' maps and the factors.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            For Each lKey As Integer In _selectcol.Keys
                _selectcol.Item(lKey).Clear()
            Next
            _selectcol.Clear()
            Me.Query = Nothing
            Me.QuerySaveHeader = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
