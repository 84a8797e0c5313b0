' Court types are kept as a collection that filters by the current user's rights, looks items up
' by ID or external code, builds comma lists of court type IDs, and checks fee kinds. The
' permission DataTable methods share one pattern: copy a sorted, filtered view into a DataTable,
' then drop rows whose item lacks the right. The comma-list methods walk GlobalClass.CourtTypes
' rather than this collection. An autocomplete cache keyed by field and filter is created in both
' constructors, filled lazily by GetAutoCompleteData and released in Dispose.
Imports System.Text
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.DataLayer

''' <summary>
''' Holds a collection of cCourtType objects
''' </summary>
Public Class cCourtTypes
    Inherits cBaseCourtTypes
    Implements IAutoCompleteSupport

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        ' The cache must exist before GetAutoCompleteData is called, so both constructors create
        ' it.
        _AutoCompleteData = New FENRIZAAutoCompleteHelper()
    End Sub

    ''' <exclude/>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
        _AutoCompleteData = New FENRIZAAutoCompleteHelper()
    End Sub

#End Region

#Region " Properties "

#Region " Permission Related Operations "

    ''' <summary>
    ''' Gets a datatable of court types that this user can add
    ''' </summary>
    Public Function GetDataTableByCreatePermissions(Optional ByVal psSort As String = "", Optional ByVal psFilter As String = "") As DataTable
        ' ToTable gives a separate DataTable, so removing rows below leaves the collection itself
        ' untouched.
        Dim pTable As DataTable = GetDataViewSorted(psSort, psFilter, False).ToTable()
        ' Walking backwards keeps indexes of unvisited rows stable as rows are removed; with rows
        ' 0 to 2, removing row 2 leaves rows 0 and 1 where they were.
        For i As Integer = pTable.Rows.Count - 1 To 0 Step -1
            Dim pRow As DataRow = pTable.Rows(i)
            ' The row's ID is looked up through the default indexer; a row with no matching item
            ' is kept, because only a found item lacking the right is removed.
            Dim pCourtType As cCourtType = Me(CInt(pRow(IDFieldName)))
            If pCourtType IsNot Nothing Then
                If Not pCourtType.CanAdd Then pTable.Rows.Remove(pRow)
            End If
        Next i
        Return pTable
    End Function

    ''' <summary>
    ''' Makes a copy of this collection, with only items for which this user can add
    ''' </summary>
    Public Function GetCollectionByCreatePermissions(Optional ByVal SkipNewMenuItems As Boolean = False) As cCourtTypes
        ' The new collection shares this one's database and global context, and AddItemNoEvents
        ' adds items to it without raising events.
        Dim pCourtTypes As cCourtTypes = New cCourtTypes(_DB, _GlobalClass)
        For Each pCourtType As cCourtType In Me
            If pCourtType.CanAdd Then
                'Allows skipping the New Menu Items
                If SkipNewMenuItems AndAlso pCourtType.NewMenuItem Then
                    Continue For
                End If

                pCourtTypes.AddItemNoEvents(pCourtType)
            End If
        Next
        Return pCourtTypes
    End Function

    ''' <summary>
    ''' Gets a datatable of court types that this user has access to
    ''' </summary>
    Public Function GetDataTableByReadPermissions(Optional ByVal psSort As String = "", Optional ByVal psFilter As String = "") As DataTable
        Dim pTable As DataTable = GetDataViewSorted(psSort, psFilter, False).ToTable()
        For i As Integer = pTable.Rows.Count - 1 To 0 Step -1
            Dim pRow As DataRow = pTable.Rows(i)
            Dim pCourtType As cCourtType = Me(CInt(pRow(IDFieldName)))
            If pCourtType IsNot Nothing Then
                If Not pCourtType.CanAccess Then pTable.Rows.Remove(pRow)
            End If
        Next i
        Return pTable
    End Function

    ''' <summary>
    ''' Gets a datatable of court types that this user can edit
    ''' </summary>
    Public Function GetDataTableByUpdatePermissions(Optional ByVal psSort As String = "", Optional ByVal psFilter As String = "") As DataTable
        Dim pTable As DataTable = GetDataViewSorted(psSort, psFilter, False).ToTable()
        For i As Integer = pTable.Rows.Count - 1 To 0 Step -1
            Dim pRow As DataRow = pTable.Rows(i)
            Dim pCourtType As cCourtType = Me(CInt(pRow(IDFieldName)))
            If pCourtType IsNot Nothing Then
                If Not pCourtType.CanUpdate Then pTable.Rows.Remove(pRow)
            End If
        Next i
        Return pTable
    End Function

    ''' <summary>
    ''' Gets a datatable of court types that this user can delete
    ''' </summary>
    Public Function GetDataTableByDeletePermissions(Optional ByVal psSort As String = "", Optional ByVal psFilter As String = "") As DataTable
        Dim pTable As DataTable = GetDataViewSorted(psSort, psFilter, False).ToTable()
        For i As Integer = pTable.Rows.Count - 1 To 0 Step -1
            Dim pRow As DataRow = pTable.Rows(i)
            Dim pCourtType As cCourtType = Me(CInt(pRow(IDFieldName)))
            If pCourtType IsNot Nothing Then
                If Not pCourtType.CanDelete Then pTable.Rows.Remove(pRow)
            End If
        Next i
        Return pTable
    End Function

#End Region

#Region " Property Getters "

    ''' <summary>
    ''' Gets a court type "code", based on the court type ID
    ''' </summary>
    Public Function GetCodeByID(ByVal pCourtTypeID As Integer, ByVal psNA As String) As String
        ' An Integer compared with Nothing is compared with 0, so ID 0 returns psNA without a
        ' lookup.
        If pCourtTypeID = Nothing Then Return psNA
        Dim pCourtType As cCourtType = Me(pCourtTypeID)
        ' An ID with no matching item also returns psNA.
        If pCourtType Is Nothing Then Return psNA
        Return pCourtType.CourtType
    End Function

    ''' <summary>
    ''' This overload returns an empty string for a missing ID, while the description overload below
    ''' returns "(N/A)".
    ''' </summary>
    Public Function GetCodeByID(ByVal pCourtTypeID As Integer) As String
        Return Me.GetCodeByID(pCourtTypeID, String.Empty)
    End Function

    ''' <summary>
    ''' Gets a court type "description", based on the court type ID
    ''' </summary>
    Public Function GetDescriptionByID(ByVal pCourtTypeID As Integer, ByVal psNA As String) As String
        If pCourtTypeID = Nothing Then Return psNA
        Dim pCourtType As cCourtType = Me(pCourtTypeID)
        If pCourtType Is Nothing Then Return psNA
        Return pCourtType.CourtTypeDescription
    End Function

    Public Function GetDescriptionByID(ByVal pCourtTypeID As Integer) As String
        Return Me.GetDescriptionByID(pCourtTypeID, "(N/A)")
    End Function

    Public Function GetByCCISExportType(ByVal pCCISExportType As String) As cCourtType
        For Each pCourtType As cCourtType In Me
            ' The comparison ignores case and the first match wins; String.Compare treats two
            ' Nothing values as equal, so a Nothing argument matches an item whose CCISExportType
            ' is Nothing.
            If String.Compare(pCCISExportType, pCourtType.CCISExportType, True) = 0 Then
                Return pCourtType
            End If
        Next
        Return Nothing
    End Function

    Public Function GetByUCNCourtType(ByVal pUCNCourtType As String) As cCourtType
        For Each pCourtType As cCourtType In Me
            If String.Compare(pUCNCourtType, pCourtType.UCNCourtType, True) = 0 Then
                Return pCourtType
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True at the first accessible item; an empty collection gives False.
    ''' </summary>
    Public Function CanViewAtLeastOneCourtType() As Boolean
        For Each pCourtType As cCourtType In Me
            If pCourtType.CanAccess Then Return True
        Next
        Return False
    End Function

    Public Function CanAddAtLeastOneCourtType() As Boolean
        For Each pCourtType As cCourtType In Me
            If pCourtType.CanAdd Then Return True
        Next
        Return False
    End Function

    Public Function GetCommaDelimitedListOfAccesibleCourtTypeIDs() As String
        Dim pListOfCourts As New StringBuilder
        ' The list starts with "0", so it is never empty: no accessible types gives "0", and IDs 3
        ' and 5 give "0, 3, 5".
        pListOfCourts.Append("0")

        For Each pCourtType As cCourtType In GlobalClass.CourtTypes
            ' Rights are checked for _DB.CurrentUser, using each court type's right name.
            If _DB.CurrentUser.Rights.CanAccess(pCourtType.GetRightName) Then
                pListOfCourts.AppendFormat(", {0}", pCourtType.CourtTypeID)
            End If
        Next
        Return pListOfCourts.ToString
    End Function

    Public Function GetCommaDelimitedListOfEditableCourtTypeIDs() As String
        Dim pListOfCourts As New StringBuilder
        ' Also seeded with "0", but the separator below has no space, so IDs 3 and 5 give "0,3,5".
        pListOfCourts.Append("0")

        For Each pCourtType As cCourtType In GlobalClass.CourtTypes
            ' The test is OnlyCanUpdate, not the CanUpdate used by
            ' GetDataTableByUpdatePermissions.
            If _DB.CurrentUser.Rights.OnlyCanUpdate(pCourtType.GetRightName) Then
                pListOfCourts.AppendFormat(",{0}", pCourtType.CourtTypeID)
            End If
        Next
        Return pListOfCourts.ToString
    End Function

    Public Function GetCommaDelimitedListOfEditableCourtTypes() As String
        ' This list holds court type codes rather than IDs and has no "0" seed.
        Dim pListOfCourts As New StringBuilder

        For Each pCourtType As cCourtType In GlobalClass.CourtTypes
            If _DB.CurrentUser.Rights.OnlyCanUpdate(pCourtType.GetRightName) Then
                pListOfCourts.AppendFormat(",{0}", pCourtType.CourtType)
            End If
        Next
        ' With no matching type the result is an empty string; otherwise Substring(1) drops the
        ' leading comma, so ",A,B" becomes "A,B".
        If pListOfCourts.Length = 0 Then Return String.Empty
        Return pListOfCourts.ToString.Substring(1)
    End Function

#End Region

#Region " Garnishment and Registry Fee type checkers "

    Public Function IsRestitutionFee(ByVal piFeeID As Integer) As Boolean
        For Each pCourtType As cCourtType In Me
            ' The default indexer of CourtTypeFees is read as a Boolean for the fee and court type
            ' pair; the fee counts if any court type in this collection flags it.
            If GlobalClass.CourtTypeFees(piFeeID, pCourtType.CourtTypeID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsRegistryFee(ByVal piFeeID As Integer) As Boolean
        For Each pCourtType As cCourtType In Me
            ' Same pattern as IsRestitutionFee: True as soon as one court type in this collection
            ' flags the fee.
            If GlobalClass.CourtTypeFees.IsRegistryFeeID(piFeeID, pCourtType.CourtTypeID) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEscrowDepositFee(ByVal FeeID As Integer) As Boolean
        For Each pCourtType As cCourtType In Me
            If GlobalClass.CourtTypeFees.IsEscrowDepositFeeID(FeeID, pCourtType.CourtTypeID) Then Return True
        Next
        Return False
    End Function

    Public Function IsGarnishmentFee(ByVal feeID As Integer) As Boolean
        For Each pCourtType As cCourtType In Me
            If GlobalClass.CourtTypeFees.IsGarnishmentFeeID(feeID, pCourtType.CourtTypeID) Then Return True
        Next
        Return False
    End Function


#End Region

#End Region

#Region " AutoComplete Support "

    ''' <summary>
    ''' Cache of autocomplete lists, keyed by field and filter; Dispose disposes it and sets it to
    ''' Nothing.
    ''' </summary>
    Protected _AutoCompleteData As FENRIZAAutoCompleteHelper

    Public Function GetAutoCompleteData(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As System.Windows.Forms.AutoCompleteStringCollection Implements IAutoCompleteSupport.GetAutoCompleteData
        Dim pData As Windows.Forms.AutoCompleteStringCollection = Nothing
        ' The cache is read only when it holds an entry for this exact field and filter pair.
        If _AutoCompleteData.ContainsByFieldAndfilter(psField, pFilter) Then
            pData = _AutoCompleteData.GetByFieldAndFilter(psField, pFilter)
        End If
        ' A cache miss, or a cached Nothing, rebuilds the list and stores it.
        If pData Is Nothing Then
            pData = New Windows.Forms.AutoCompleteStringCollection
            'ok, need to build the data (loop through collection, add each &
            ' save...)

            'sort the collection (by the field)
            Dim sName As String = Me.Sort(psField)

            'add to the auto complete data
            For Each pACBean As cCourtType In Me
                ' A filter applies only when it is present and names a field; otherwise every item
                ' is added.
                If pFilter IsNot Nothing _
                    AndAlso pFilter.Field <> "" Then
                    'we have a filter, and the bean is not passing the filter,
                    'so move on...
                    If Not pFilter.DoCompare(pACBean.FieldByName(pFilter.Field), Nothing) Then
                        Continue For
                    End If
                End If

                ' Items are added in the order set by sorting on psField, with "" passed to
                ' GetString as the fallback value.
                pData.Add(StringUtils.GetString(pACBean.FieldByName(psField), ""))
            Next pACBean

            'reset the sort
            Me.Sort(sName)

            'put the collection into the autocomplete data
            _AutoCompleteData.addByFieldFilter(pData, psField, pFilter)
        End If
        ' Returns either the cached list or the one just built and stored.
        Return pData
    End Function

#End Region

    ''' <summary>
    ''' The null check means a second call skips the helper and goes straight to the base Dispose.
    ''' </summary>
    Public Overrides Sub Dispose()
        If _AutoCompleteData IsNot Nothing Then _AutoCompleteData.Dispose()
        _AutoCompleteData = Nothing

        MyBase.Dispose()
    End Sub

End Class
