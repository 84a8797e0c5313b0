' Adds business logic to the generated base classes for lookup codes, master accounts, funds, GL
' entries and payment-type fee types. cLookups answers questions about one shared in-memory list
' of lookup rows, filtered by group, code, key or description. When the index dictionaries held on
' GlobalClass are ready and contain the requested group, it uses them. Otherwise it sorts the list
' in place or scans it in full. CodeDescriptionTable wraps a per-group stored-procedure result
' with chainable insert, sort and rights filtering. cMasterGL resolves its fund and account
' through the global MasterFunds and MasterAccounts collections to build its GL number and
' description.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports System.Windows.Forms
Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.Core.Extensions
Imports FENRIZA.CourtEnums

#Region " cLookups Collection "
''' <summary>
''' Collection of lookup rows. Each row belongs to a LookupGroup and has a Code, a Description and
''' optional keys. Group and code comparisons in this class are case-insensitive, and the
''' GlobalClass index dictionaries are keyed by lowercase text.
''' </summary>
<Description("Generic Code Lookup Table - Collection of cLookup objects for tblLookup Table")> _
Public Class cLookups
    Inherits cBaseLookups
    Implements IAutoCompleteSupport

    ''' <summary>
    ''' Cache of autocomplete string collections, one per field and filter pair. GetAutoCompleteData
    ''' fills it on first request, and Dispose releases it.
    ''' </summary>
    Protected _AutoCompleteData As FENRIZAAutoCompleteHelper

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _AutoCompleteData = New FENRIZAAutoCompleteHelper
    End Sub
    ''' <summary>
    ''' The True argument turns any call to this constructor into a compile error rather than a
    ''' warning. It still creates the autocomplete cache so that Dispose and GetAutoCompleteData
    ''' find it set.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
            Public Sub New()
        _AutoCompleteData = New FENRIZAAutoCompleteHelper
    End Sub

    ''' <summary>
    ''' Returns a new collection of light copies of the rows in one group. The group match ignores
    ''' case. When lookupKey is given, a row's LookupKey must equal it. When the comma-delimited
    ''' list is given, a row's Code must match one entry after both are trimmed, ignoring case. For
    ''' example, the allowed list " a, B" keeps rows with the codes "A" and "b " and drops "C". The
    ''' light copies are built without a database or global reference.
    ''' </summary>
    Public Overloads Function GetLookups(ByVal psLookupGroup As String, Optional ByVal pAllowedCodesInCommaDelimitedString As String = "", Optional ByVal lookupKey As String = "") As cLookups
        Dim lLUNew As New cLookups(_DB_, _GlobalClass)
        Dim i As Integer
        Dim x As Integer
        Dim iStart As Integer
        Dim iStop As Integer
        Dim lLU As cLookup
        Dim lLUNewItem As cLookup
        Dim bAllowedOK As Boolean
        Dim AllowedCode As String()
        ' The returned collection is flagged as a copy of the shared collection before any row is
        ' added to it.
        lLUNew.DisposeMeBecauseIAmACopyOfAcGlobalCollection = True
        'We will need to sort this by LookupGroup, SortOrder, Code
        'To return just the caller's list in the correct order
        'We need to optimize this seriously it makes up 18% of page load
        'time because of all the data we load at login. 
        If Not GlobalClass.SortedLookupsReady OrElse Not GlobalClass.SortedLookupsGroup.ContainsKey(psLookupGroup.ToLower) Then

            ' Slow path, taken when the indexes are not ready or lack this group. Sorting the
            ' shared list in place by group, display order and code makes each group's rows
            ' contiguous, so the first and last matching indexes bound the group's range.
            Sort("LookupGroup,DisplayOrder,Code")
            iStart = Me.FindFirstIndexOf("LookupGroup", psLookupGroup)
            iStop = Me.FindLastIndexOf("LookupGroup", psLookupGroup)
            ' AllowedCode is only assigned when the list is non-empty. The loop reads it only
            ' under that same condition.
            If pAllowedCodesInCommaDelimitedString.Length > 0 Then AllowedCode = Split(pAllowedCodesInCommaDelimitedString, ",")

            ' A negative index means the group was not found, and the result is then an empty
            ' collection.
            If iStart >= 0 AndAlso iStop >= 0 Then
                For i = iStart To iStop
                    lLU = Me.Items(i)
                    ' The group is checked again on each row, so only rows whose LookupGroup
                    ' matches the argument (ignoring case) are copied, even inside the range.
                    If String.Compare(psLookupGroup, lLU.LookupGroup, True) = 0 Then
                        If String.IsNullOrEmpty(lookupKey) OrElse lLU.LookupKey = lookupKey Then
                            'Is this on the allowed codes list? if there was one
                            If pAllowedCodesInCommaDelimitedString.Length > 0 Then
                                bAllowedOK = False
                                For x = 0 To AllowedCode.Length - 1
                                    If String.Compare(AllowedCode(x).Trim(), lLU.Code.Trim(), True) = 0 Then bAllowedOK = True
                                Next
                                ' This Continue For sits after the inner loop, so it skips to the
                                ' next row of the outer loop and leaves out codes not on the list.
                                If Not bAllowedOK Then Continue For
                            End If
                            'Create a light weight version, that is not full abilities, to save memory
                            lLUNewItem = New cLookup(Nothing, Nothing)
                            With lLUNewItem
                                ' Dirty tracking is suppressed before the field assignments, so
                                ' copying the values is not recorded as edits to the new item.
                                .SuppressDirty = True
                                .Code = lLU.Code
                                .Description = lLU.Description
                                .ID = lLU.ID
                                .LookupGroup = lLU.LookupGroup
                                .LookupKey = lLU.LookupKey
                                .UseDescription = lLU.UseDescription
                                .DisplayOrder = lLU.DisplayOrder
                                .OBTSCode = lLU.OBTSCode
                                .TCATSCode = lLU.TCATSCode
                                .SRSCode = lLU.SRSCode
                                .Active = lLU.Active
                                .ICPEnabled = lLU.ICPEnabled
                            End With
                            ' Only the fields listed above are carried over. Any other property on
                            ' the copy keeps its default value.
                            lLUNew.AddItemNoEvents(lLUNewItem)
                        End If
                    End If
                Next
            End If
        Else
            ' Fast path. SortedLookupsGroup maps a lowercase group name to a list of integer
            ' positions, which are read back through MyBase.Item. No sort is done, so the rows
            ' come out in the order that list holds.
            Dim index As Integer = 0
            Dim itm As cLookup = Nothing
            Dim FastAllowedCode As String() = Nothing
            If pAllowedCodesInCommaDelimitedString.Length > 0 Then FastAllowedCode = Split(pAllowedCodesInCommaDelimitedString, ",")
            'Fast lookups are ready so the list is set up and hashed
            Dim itmList As List(Of Integer) = GlobalClass.SortedLookupsGroup(psLookupGroup.ToLower)
            For i = 0 To itmList.Count - 1
                index = itmList(i)
                itm = MyBase.Item(index)
                If String.Compare(psLookupGroup, itm.LookupGroup, True) = 0 Then
                    If String.IsNullOrEmpty(lookupKey) OrElse itm.LookupKey = lookupKey Then
                        'Is this on the allowed codes list? if there was one
                        If Not FastAllowedCode Is Nothing AndAlso pAllowedCodesInCommaDelimitedString.Length > 0 Then
                            bAllowedOK = False
                            For x = 0 To FastAllowedCode.Length - 1
                                If String.Compare(FastAllowedCode(x).Trim(), itm.Code.Trim(), True) = 0 Then bAllowedOK = True
                            Next
                            If Not bAllowedOK Then Continue For
                        End If
                        'Create a light weight version, that is not full abilities, to save memory
                        lLUNewItem = New cLookup(Nothing, Nothing)
                        With lLUNewItem
                            .SuppressDirty = True
                            .Code = itm.Code
                            .Description = itm.Description
                            .ID = itm.ID
                            .LookupGroup = itm.LookupGroup
                            .LookupKey = itm.LookupKey
                            .UseDescription = itm.UseDescription
                            .DisplayOrder = itm.DisplayOrder
                            .OBTSCode = itm.OBTSCode
                            .TCATSCode = itm.TCATSCode
                            .SRSCode = itm.SRSCode
                            .Active = itm.Active
                            .ICPEnabled = itm.ICPEnabled
                        End With
                        lLUNew.AddItemNoEvents(lLUNewItem)
                    End If
                End If
            Next
        End If

        Return lLUNew
    End Function


    ''' <summary>
    ''' Builds combo-box entries for one group. The first entry is always a blank item, with Code
    ''' and Description each a single space. After it come copies of the group's rows holding only
    ''' Code, Description and Active. Inactive rows are included, with their Active flag carried so
    ''' the caller can tell them apart.
    ''' </summary>
    Public Function GetComboList(ByVal psLookupGroup As String) As List(Of cLookup)
        Dim i As Integer
        Dim mItem As cLookup
        Dim lReturn As New List(Of cLookup)
        'We will need to sort this by LookupGroup, SortOrder, Code
        'To return just the caller's list in the correct order
        'We need to optimize this seriously it makes up 18% of page load
        'time because of all the data we load at login. 
        If Not GlobalClass.SortedLookupsReady OrElse Not GlobalClass.SortedLookupsGroup.ContainsKey(psLookupGroup.ToLower) Then
            mItem = New cLookup(Nothing, Nothing)
            mItem.SuppressDirty = True
            mItem.Code = " "
            mItem.Description = " "
            lReturn.Add(mItem)

            ' Same in-place sort as GetLookups, so the group's rows are contiguous and ordered by
            ' display order, then code.
            Sort("LookupGroup,DisplayOrder,Code")
            Dim iStart As Integer = Me.FindFirstIndexOf("LookupGroup", psLookupGroup)
            Dim iStop As Integer = Me.FindLastIndexOf("LookupGroup", psLookupGroup)
            Dim lookup As cLookup
            For i = iStart To iStop
                ' Negative indexes, which GetLookups also treats as not found, are skipped here.
                ' An unknown group therefore yields only the blank entry.
                If i >= 0 AndAlso Me.Items(i) IsNot Nothing Then
                    lookup = Me.Items(i)
                    If String.Compare(psLookupGroup, lookup.LookupGroup, True) = 0 Then
                        mItem = New cLookup(Nothing, Nothing)
                        mItem.SuppressDirty = True
                        mItem.Code = lookup.Code
                        mItem.Description = lookup.Description
                        mItem.Active = lookup.Active
                        lReturn.Add(mItem)
                    End If
                End If
            Next
        Else
            mItem = New cLookup(Nothing, Nothing)
            mItem.SuppressDirty = True
            mItem.Code = " "
            mItem.Description = " "
            lReturn.Add(mItem)
            ' The Integer i declared above is reused to hold each position from the group's index
            ' list.
            For Each i In GlobalClass.SortedLookupsGroup(psLookupGroup.ToLower)
                Dim lookup As cLookup = Me.Item(i)
                If String.Compare(psLookupGroup, lookup.LookupGroup, True) = 0 Then
                    mItem = New cLookup(Nothing, Nothing)
                    mItem.SuppressDirty = True
                    mItem.Code = lookup.Code
                    mItem.Description = lookup.Description
                    mItem.Active = lookup.Active
                    lReturn.Add(mItem)
                End If
            Next

        End If


        Return lReturn
    End Function

    ''' <summary>
    ''' Goes to the database on every call through a stored procedure, not the in-memory list. It
    ''' returns the first table of the result set, and the group is passed as a SQL parameter.
    ''' </summary>
    Public Function GetCodeDescriptionTable(ByVal psLookupGroup As String) As DataTable
        Dim lCmd As DbCommand = _DB.GetStoredProcCommand("LookupCodeDescriptionTable")
        lCmd.Parameters.Add(New SqlClient.SqlParameter("@LookupGroup", psLookupGroup))
        Dim dbResult As DataSet = _DB.GetDataSet(lCmd, False)
        Return dbResult.Tables(0)
    End Function


    ''' <summary>
    ''' Works like GetCodeDescriptionTable but calls a different stored procedure. The rows come
    ''' from the database, not from this collection.
    ''' </summary>
    Public Function GetActiveCodeDescriptionTable(ByVal psLookupGroup As String) As DataTable
        Dim lCmd As DbCommand = _DB.GetStoredProcCommand("ActiveLookupCodeDescriptionTable")
        lCmd.Parameters.Add(New SqlClient.SqlParameter("@LookupGroup", psLookupGroup))
        Dim dbResult As DataSet = _DB.GetDataSet(lCmd, False)
        Return dbResult.Tables(0)
    End Function

    ''' <summary>
    ''' Returns one field of every row in a group, sorted by that field and joined with "|". For
    ''' example, codes "B" and "A" give "A|B", and a group with no rows gives "". Single quotes are
    ''' doubled so that a group name containing an apostrophe stays a literal inside the row filter
    ''' expression.
    ''' </summary>
    Public Function GetComboList(ByVal psLookupGroup As String, ByVal psFieldName As String) As String 'Pipe Delimited
        Dim dt As DataTable = MyBase.GetDataViewSorted(psFieldName, "LookupGroup='" & If(psLookupGroup, "").Replace("'", "''") & "'", False).ToTable()
        Dim p As New Text.StringBuilder
        For Each dr As DataRow In dt.Rows
            If p.Length > 0 Then p.Append("|")
            p.Append(dr(psFieldName).ToString)
        Next
        Return p.ToString
    End Function

    ''' <summary>
    ''' An exact code match wins. The description is tried only when no row has that code in the
    ''' group.
    ''' </summary>
    Public Function GetByCodeOrDescription(ByVal psCodeOrDescription As String, ByVal psLookupGroup As String) As cLookup
        Dim lLU As cLookup
        lLU = GetByCode(psCodeOrDescription, psLookupGroup)
        If lLU Is Nothing Then
            lLU = GetByDescription(psCodeOrDescription, psLookupGroup)
        End If
        Return lLU
    End Function

  
    ''' <summary>
    ''' Uses the code index when it holds both the lowercase group and the lowercase code. Otherwise
    ''' it scans every row, comparing group and code while ignoring case. It returns String.Empty
    ''' when nothing matches. Both arguments must not be Nothing, because ToLower is called on them
    ''' before either path runs.
    ''' </summary>
    Public Function GetLookupKeyByCodeAndGroup(ByVal pCode As String, ByVal pGroup As String) As String
        If (GlobalClass.SortedLookupsReady AndAlso GlobalClass.SortedLookupsCode.ContainsKey(pGroup.ToLower) AndAlso GlobalClass.SortedLookupsCode(pGroup.ToLower).ContainsKey(pCode.ToLower)) Then
            Return Me(GlobalClass.SortedLookupsCode(pGroup.ToLower)(pCode.ToLower)).LookupKey
        Else
            For Each lLU As cLookup In Me
                If String.Compare(lLU.LookupGroup, pGroup, True) = 0 Then
                    If String.Compare(lLU.Code, pCode, True) = 0 Then
                        Return lLU.LookupKey
                    End If
                End If
            Next
        End If
        Return String.Empty
    End Function


    ''' <summary>
    ''' Reads the number stored after the sixth character of the row's LookupKey. For example, a key
    ''' "ABCDEF45" passes "45" to CIntFromString. A key of six characters or fewer, including the
    ''' empty key returned when no row matches, gives 0.
    ''' </summary>
    Public Function GetExtensionDaysByCodeAndGroup(ByVal pCode As String, ByVal pGroup As String) As Integer
        Dim LookupKey As String = GetLookupKeyByCodeAndGroup(pCode, pGroup)
        If LookupKey.Length > 6 Then
            Dim x As Integer = 0
            x = ElvaRo.Conversion.CIntFromString(LookupKey.Substring(6))
            Return x
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Matches on both group and description through the base class field search. The first
    ''' matching row is returned, or Nothing.
    ''' </summary>
    Public Function GetByDescription(ByVal psDescription As String, ByVal psLookupGroup As String) As cLookup
        Return Me.GetItemByFieldsValues(New String() {"LookupGroup", "Description"}, New Object() {psLookupGroup, psDescription})
    End Function

    Public Function GetCodeFromDescription(ByVal psDescription As String, ByVal psLookupGroup As String) As String
        Dim mLookupRow As cLookup = GetByDescription(psDescription, psLookupGroup)
        If Not mLookupRow Is Nothing Then
            Return mLookupRow.Code
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Uses the code index when possible; a Nothing code is treated as "" only for that test.
    ''' Otherwise it falls back to the base GetByLookupGroupCode, which takes the group first and
    ''' the code second.
    ''' </summary>
    Public Function GetByCodeLookupGroup(ByVal psCode As String, ByVal psLookupGroup As String) As cLookup
        'This is faster if there are only a few items about 1 we have to decide when we want to go straight to the db
        If (GlobalClass.SortedLookupsReady AndAlso GlobalClass.SortedLookupsCode.ContainsKey(psLookupGroup.ToLower) AndAlso GlobalClass.SortedLookupsCode(psLookupGroup.ToLower).ContainsKey((If(psCode, "").ToLower))) = False Then
            Return Me.GetByLookupGroupCode(psLookupGroup, psCode)
        Else
            Return Me(GlobalClass.SortedLookupsCode(psLookupGroup.ToLower)(psCode.ToLower))
        End If
    End Function
    ''' <summary>
    ''' Plain field search on group and code, with no index use.
    ''' </summary>
    Public Function TestfastLookup(ByVal psCode As String, ByVal psLookupGroup As String) As cLookup
        Return Me.GetItemByFieldsValues(New String() {"LookupGroup", "Code"}, New Object() {psLookupGroup, psCode})
    End Function
    ''' <summary>
    ''' Uses the code index when it has the group and code. Otherwise the choice depends on the
    ''' collection size. With more than 25 rows, for example 26, it uses the field search. With 25
    ''' or fewer it calls GetByCodeLookupGroup, which tests the index again before falling back.
    ''' psCode and psLookupGroup must not be Nothing here.
    ''' </summary>
    Public Function GetByCode(ByVal psCode As String, ByVal psLookupGroup As String) As cLookup
        'This is faster if there are only a few items about 1 we have to decide when we want to go straight to the db
        If (GlobalClass.SortedLookupsReady AndAlso GlobalClass.SortedLookupsCode.ContainsKey(psLookupGroup.ToLower) AndAlso GlobalClass.SortedLookupsCode(psLookupGroup.ToLower).ContainsKey(psCode.ToLower)) = False Then
            If Me.Count > 25 Then 'This is where the param optimization comes into play here. 
                Return TestfastLookup(psCode, psLookupGroup)
            Else
                Return GetByCodeLookupGroup(psCode, psLookupGroup)
            End If
        Else
            Return Me(GlobalClass.SortedLookupsCode(psLookupGroup.ToLower)(psCode.ToLower))
        End If
    End Function
    ''' <summary>
    ''' Goes through GetByCodeLookupGroup, so it never takes the field-search branch that GetByCode
    ''' uses for large collections.
    ''' </summary>
    Public Function CodeExists(ByVal psCode As String, ByVal psLookupGroup As String) As Boolean
        Return (GetByCodeLookupGroup(psCode, psLookupGroup) IsNot Nothing)
    End Function

    'Returns true if a least one Lookup Exists for a Given Group, faster than GetLookups
    Public Function LookupGroupExists(ByVal psLookupGroup As String) As Boolean
        ' When the group is in the index, this returns True without reading any row. Otherwise it
        ' asks the base class for any row in the group.
        If Not GlobalClass.SortedLookupsReady OrElse Not GlobalClass.SortedLookupsGroup.ContainsKey(psLookupGroup.ToLower) Then
            Return Not (GetByLookupGroup(psLookupGroup) Is Nothing)
        Else
            Return True
        End If
    End Function

    Public Function LookupGroupExistsSQL(ByVal psLookupGroup As String) As Boolean
        ' Counts rows in the database table directly, so the answer reflects stored rows rather
        ' than this collection. The group is embedded in the SQL text with single quotes doubled,
        ' and a Nothing group becomes "".
        Return (CIntFromObj(GlobalClass.Database.ExecuteScalar("SELECT COUNT(*) [Count] FROM tblLookup WITH(NOLOCK) WHERE LookupGroup='" & If(psLookupGroup, "").Replace("'", "''") & "'")) > 0)
    End Function

    ''' <summary>
    ''' Falls back to the code itself when no row matches, so callers always get something to
    ''' display.
    ''' </summary>
    Public Function GetDescriptionForCode(ByVal psCode As String, ByVal psLookupGroup As String) As String
        Dim lRow As cLookup = GetByCode(psCode, psLookupGroup)
        If Not lRow Is Nothing Then
            Return lRow.Description
        Else
            Return psCode
        End If
    End Function
    ''' <summary>
    ''' An empty psNAString keeps the code-as-fallback behaviour. For example,
    ''' GetDescriptionForCode("Q", g, "N/A") returns "N/A" when code Q is missing, and "Q" when the
    ''' third argument is "".
    ''' </summary>
    Public Function GetDescriptionForCode(ByVal psCode As String, ByVal psLookupGroup As String, ByVal psNAString As String) As String
        Dim lRow As cLookup = GetByCode(psCode, psLookupGroup)
        If Not lRow Is Nothing Then
            Return lRow.Description
        Else
            If psNAString = "" Then
                Return psCode
            Else
                Return psNAString
            End If
        End If
    End Function

    ''' <summary>
    ''' Resolves a field value to its description using the column attribute's LookupGroup. It
    ''' throws ArgumentException, in this order, for a Nothing item, a missing attribute, and an
    ''' attribute whose LookupTable is not "tblLookup". The value is converted with CStr before
    ''' lookup. Unlike GetDescriptionForCode, an unmatched code returns "".
    ''' </summary>
    Public Function GetDescriptionForObject(ByVal pItem As Object, ByVal FieldAttributes As FENRIZA.SharedRemoting.Attributes.DBColumn) As String
        Dim lDesc As String
        Dim AC As FENRIZA.SharedRemoting.Attributes.DBColumn
        Dim AC2 As cLookup
        lDesc = ""
        If pItem Is Nothing Then
            Throw New ArgumentException("Object Passed to GetDescriptionForObject is Nothing")
        Else
            AC = FieldAttributes
            If AC Is Nothing Then
                Throw New ArgumentException("Object Passed to GetDescriptionForObject is type " & pItem.GetType.Name & " that does not have a DB Column attribute.")
            Else
                If Not (AC.LookupTable = "tblLookup") Then
                    Throw New ArgumentException("Lookup Table Not Used for this field type " & pItem.GetType.Name & " - " & FieldAttributes.ColumnName)
                Else
                    AC2 = GetByCode(CStr(pItem), AC.LookupGroup)
                    If Not AC2 Is Nothing Then lDesc = AC2.Description
                End If
            End If
        End If
        Return lDesc
    End Function

    Public Function HasLookupGroupLookupKey(ByVal pLookupGroup As String, ByVal pLookupKey As String) As Boolean
        Dim lLup As cLookup = GetByLookupGroupLookupKey(pLookupGroup, pLookupKey)
        If lLup Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Linear scan that returns the first row in the group, ignoring case, whose trimmed OBTSCode
    ''' equals the trimmed argument. pOBTSValue must not be Nothing, and Nothing is returned when no
    ''' row matches.
    ''' </summary>
    Public Function GetByLookupGroup_OBTSCode(ByVal pLookupGroup As String, ByVal pOBTSValue As String) As cLookup

        For Each item As cLookup In Me
            If String.Compare(item.LookupGroup, pLookupGroup, True) = 0 Then
                If String.Compare(item.OBTSCode.Trim, pOBTSValue.Trim, True) = 0 Then
                    Return item
                End If
            End If
        Next
        Return Nothing
    End Function

    Public Overrides Sub Dispose()
        ' The cache is released and cleared before the base dispose. GetAutoCompleteData checks
        ' IsDisposed before touching it.
        If Not _AutoCompleteData Is Nothing Then _AutoCompleteData.Dispose()
        _AutoCompleteData = Nothing
        MyBase.Dispose()
    End Sub

#Region "IAutoComplete Support Members"
    ''' <summary>
    ''' Returns Nothing once disposed. A collection already cached for this field and filter is
    ''' returned as is, and is shared between callers. Otherwise the active rows that pass the
    ''' filter are collected in psField order and the result is cached. An empty or blank filter
    ''' field accepts every active row.
    ''' </summary>
    Public Function GetAutoCompleteData(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As AutoCompleteStringCollection Implements IAutoCompleteSupport.GetAutoCompleteData
        If IsDisposed Then Return Nothing
        Dim alValues As AutoCompleteStringCollection = Nothing
        If _AutoCompleteData.ContainsByFieldAndfilter(psField, pFilter) Then
            alValues = _AutoCompleteData.GetByFieldAndFilter(psField, pFilter)
        End If
        If alValues Is Nothing Then
            alValues = New AutoCompleteStringCollection
            ' Sort returns a string that is handed back to Sort after the loop, restoring the
            ' ordering in effect before this call.
            Dim sSort As String = Sort(psField)
            For Each lLU As cLookup In Me
                ' With a Nothing field no row is added, and the empty collection is still cached.
                If Not psField Is Nothing AndAlso lLU.Active AndAlso (pFilter Is Nothing OrElse pFilter.Field = "" OrElse pFilter.DoCompare(lLU.FieldByName(pFilter.Field), Nothing)) Then
                    alValues.Add(GetString(lLU.FieldByName(psField), ""))
                End If
            Next
            Sort(sSort)
            _AutoCompleteData.addByFieldFilter(alValues, psField, pFilter)
        End If
        Return alValues
    End Function
#End Region

    ''' <summary>
    ''' Each of these properties builds a new table, so every access runs the stored procedure
    ''' again. Keep the result if it is needed more than once.
    ''' </summary>
    Public ReadOnly Property ProbationType() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "ProbationType")
        End Get
    End Property
    Public ReadOnly Property ConfinementType() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "ConfinementType")
        End Get
    End Property
    Public ReadOnly Property DLAction() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "DLAction")
        End Get
    End Property
    Public ReadOnly Property CourtFinalPlea() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "CourtFinalPlea")
        End Get
    End Property
    Public ReadOnly Property CasePartyType() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "CasePartyType")
        End Get
    End Property
    Public ReadOnly Property ProsecutorChargeStatus() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "ProsecutorChargeStatus")
        End Get
    End Property

    Public ReadOnly Property Race() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "Race")
        End Get
    End Property

    Public ReadOnly Property PrimaryPartyType() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "PrimaryPartyType")
        End Get
    End Property

    Public ReadOnly Property ProcessActionReason() As CodeDescriptionTable
        Get
            Return New CodeDescriptionTable(Me, "ProcessActionReason")
        End Get
    End Property


    ''' <summary>
    ''' Chainable wrapper around one group's code and description rows. The table is named after the
    ''' group so that CanAccess can tell which filter to apply. Methods return Me, so calls such as
    ''' CanAccess().Sort(SortMode.Description).ToTable() can be chained.
    ''' </summary>
    Public Class CodeDescriptionTable
        Private Parent As cLookups
        Private Table As DataTable
        Public Sub New(ByVal p As cLookups, ByVal category As String)
            Parent = p
            Table = Parent.GetCodeDescriptionTable(category)
            Table.TableName = category
        End Sub
        Public Enum SortMode
            Code
            Description
        End Enum
        ''' <summary>
        ''' Adds a row, for example a placeholder, at position i. InsertSelection("", "(Select)", 0)
        ''' puts it first. The table must have Code and Description columns.
        ''' </summary>
        Public Function InsertSelection(ByVal code As String, ByVal description As String, ByVal i As Integer) As CodeDescriptionTable
            Dim row As DataRow = Table.NewRow
            row("Code") = code
            row("Description") = description
            Table.Rows.InsertAt(row, i)
            Return Me
        End Function

        ''' <summary>
        ''' Only the PrimaryPartyType group is filtered, matched ignoring case. Every other group is
        ''' returned unchanged.
        ''' </summary>
        Public Function CanAccess() As CodeDescriptionTable
            Dim sTablename As String = Table.TableName.ToLower
            Select Case sTablename
                Case "PrimaryPartyType".ToLower
                    FilterPrimaryPartyTypeByRight()
                    Return Me
            End Select
            Return Me
        End Function

        ''' <summary>
        ''' Only the table's DefaultView is sorted. ToTable returns the table itself, whose rows
        ''' keep their stored order, so callers must read DefaultView to see this ordering.
        ''' </summary>
        Public Function Sort(ByVal s As SortMode) As CodeDescriptionTable
            If s = SortMode.Code Then
                Table.DefaultView.Sort = "Code"
            Else
                Table.DefaultView.Sort = "Description"
            End If
            Return Me
        End Function


        ''' <summary>
        ''' Builds an empty copy with the same schema and name. It keeps only the rows whose right
        ''' "AccessPartyType_" followed by the code is granted to the current user; code D, for
        ''' example, checks AccessPartyType_D. The replacement table has a fresh DefaultView, so any
        ''' earlier Sort is dropped and Sort should be called after CanAccess.
        ''' </summary>
        Private Sub FilterPrimaryPartyTypeByRight()
            Dim tmp As DataTable = Table.Clone
            tmp.TableName = Table.TableName
            Dim lCode As String = String.Empty
            For i As Integer = 0 To Table.Rows.Count - 1
                lCode = Table.Rows(i).Item("Code").ToString
                If Parent._DB.CurrentUser.Rights.CanAccess(String.Format("AccessPartyType_{0}", lCode)) Then
                    tmp.ImportRow(Table.Rows(i))
                End If
            Next
            Table = tmp
        End Sub


        Public Function ToTable() As DataTable
            Return Table
        End Function
    End Class


End Class
#End Region

#Region " cLookup Class "
''' <summary>
''' Single lookup row. The light copies made by cLookups are built with Nothing for both the
''' database and the global reference.
''' </summary>
<Description("Generic Code Lookup Table - Individual Row Class for the tblLookup Table")> _
Public Class cLookup
    Inherits cBaseLookup

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _HasChildTable = False
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Shows the row as "Code - Description", for example "M - Male".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"{Code} - {Description}"
    End Function

    ''' <summary>
    ''' Empty for a row with ID 0, or one whose text begins with "-" after trimming, meaning a blank
    ''' code. The blank combo entry, whose code and description are each a space, gives " -  ",
    ''' which trims to "-" and so yields "".
    ''' </summary>
    Public ReadOnly Property Summary As String
        Get
            If ID = 0 Or ToString.Trim.StartsWith("-") Then
            Else
                Return ToString()
            End If
            Return ""
        End Get
    End Property

End Class

#End Region

#Region " cMasterAccounts Collection "
''' <summary>
''' Adds only constructors to the generated base. Unlike the obsolete constructors of cLookups and
''' cLookup, these parameterless ones only raise a warning when used.
''' </summary>
<Description("(tblMasterAccount table has no MS_Description Extended Property) - Collection of cMasterAccount objects for tblMasterAccount Table")> _
Public Class cMasterAccounts
    Inherits cBaseMasterAccounts

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class
#End Region

#Region " cMasterAccount Class "
<Description("(tblMasterAccount table has no MS_Description Extended Property) - Individual Row Class for the tblMasterAccount Table")> _
Public Class cMasterAccount
    Inherits cBaseMasterAccount

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Maps between the stored one-letter AccountType code and the enumeration in both directions.
    ''' </summary>
    Public Property eAccountType() As eAccountType
        Get
            Return AccountTypeCodeToAccountTypeEnumeration(AccountType)
        End Get
        Set(ByVal Value As eAccountType)
            AccountType = AccountTypeEnumerationToAccountTypeCode(Value)
        End Set
    End Property

    ''' <summary>
    ''' ASSET and EQUITYCAPITAL give DEBIT; LIABILITY, REVENUEINCOME and EXPENSE give CREDIT. Any
    ''' other value, including NOTSET, gives UNKNOWN.
    ''' </summary>
    Public ReadOnly Property NormalEntry() As eNormalEntry
        Get
            Select Case eAccountType
                Case eAccountType.ASSET, eAccountType.EQUITYCAPITAL
                    Return eNormalEntry.DEBIT
                Case eAccountType.LIABILITY, eAccountType.REVENUEINCOME, eAccountType.EXPENSE
                    Return eNormalEntry.CREDIT
                Case Else
                    Return eNormalEntry.UNKNOWN
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Case is ignored, so "a" maps to ASSET. Any unlisted letter maps to NOTSET, and the code must
    ''' not be Nothing because ToUpper is called on it.
    ''' </summary>
    Private Shared Function AccountTypeCodeToAccountTypeEnumeration(ByVal psCode As String) As eAccountType
        Select Case psCode.ToUpper
            Case "A"
                Return eAccountType.ASSET
            Case "L"
                Return eAccountType.LIABILITY
            Case "E"
                Return eAccountType.EQUITYCAPITAL
            Case "R"
                Return eAccountType.REVENUEINCOME
            Case "X"
                Return eAccountType.EXPENSE
        End Select
        Return eAccountType.NOTSET
    End Function
    ''' <summary>
    ''' NOTSET and any other unlisted value become "N", which reads back as NOTSET. For example,
    ''' setting NOTSET stores "N", and reading "N" returns NOTSET.
    ''' </summary>
    Private Shared Function AccountTypeEnumerationToAccountTypeCode(ByVal peAccountTypeEnum As eAccountType) As String
        Select Case peAccountTypeEnum
            Case eAccountType.ASSET
                Return "A"
            Case eAccountType.LIABILITY
                Return "L"
            Case eAccountType.EQUITYCAPITAL
                Return "E"
            Case eAccountType.REVENUEINCOME
                Return "R"
            Case eAccountType.EXPENSE
                Return "X"
            Case Else
                Return "N"
        End Select
    End Function


End Class
#End Region

#Region " cMasterFunds Collection "
<Description("(tblMasterFund table has no MS_Description Extended Property) - Collection of cMasterFund objects for tblMasterFund Table")> _
Public Class cMasterFunds
    Inherits cBaseMasterFunds

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class
#End Region

#Region " cMasterFund Class "
<Description("(tblMasterFund table has no MS_Description Extended Property) - Individual Row Class for the tblMasterFund Table")> _
Public Class cMasterFund
    Inherits cBaseMasterFund

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class
#End Region

#Region " cMasterGLs Collection "
<Description("(tblMasterGL table has no MS_Description Extended Property) - Collection of cMasterGL objects for tblMasterGL Table")> _
Public Class cMasterGLs
    Inherits cBaseMasterGLs

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class
#End Region

#Region " cMasterGL Class "
<Description("(tblMasterGL table has no MS_Description Extended Property) - Individual Row Class for the tblMasterGL Table")> _
Public Class cMasterGL
    Inherits cBaseMasterGL
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' An ID of 0 means no account. Otherwise the account is fetched from the global collection by
    ''' ID, and Nothing is returned when that collection does not contain it.
    ''' </summary>
    Public ReadOnly Property MasterAccount() As cMasterAccount
        Get
            If _MasterAccountID = 0 Then
                Return Nothing
            Else
                If GlobalClass.MasterAccounts.Contains(_MasterAccountID) Then
                    Return GlobalClass.MasterAccounts.Item(_MasterAccountID)
                Else
                    Return Nothing
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution as MasterAccount, using the global MasterFunds collection.
    ''' </summary>
    Public ReadOnly Property MasterFund() As cMasterFund
        Get
            If _MasterFundID = 0 Then
                Return Nothing
            Else
                If GlobalClass.MasterFunds.Contains(_MasterFundID) Then
                    Return GlobalClass.MasterFunds.Item(_MasterFundID)
                Else
                    Return Nothing
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Joins the fund number and account number with a hyphen that is always present. A fund "100"
    ''' with no account gives "100-", and neither gives "-".
    ''' </summary>
    Public ReadOnly Property GLNumber() As String
        Get
            Dim sFundNumber As String = String.Empty
            Dim sAccountNumber As String = String.Empty

            If Not MasterFund Is Nothing Then
                sFundNumber = MasterFund.FundNumber
            End If
            If Not MasterAccount Is Nothing Then
                sAccountNumber = MasterAccount.AccountNumber
            End If
            Return sFundNumber & "-" & sAccountNumber
        End Get
    End Property

    ''' <summary>
    ''' Uses " - " only when both descriptions are non-empty. When only one is present it is
    ''' returned trimmed, and when neither is present the result is "".
    ''' </summary>
    Public ReadOnly Property GLDescriptionFromFundAndAccount() As String
        Get
            Dim sFundDesc As String = String.Empty
            Dim sAccountDesc As String = String.Empty

            If Not MasterFund Is Nothing Then
                sFundDesc = MasterFund.FundDescription
            End If
            If Not MasterAccount Is Nothing Then
                sAccountDesc = MasterAccount.AccountDescription
            End If
            If sFundDesc <> String.Empty AndAlso sAccountDesc <> String.Empty Then
                Return sFundDesc & " - " & sAccountDesc
            End If
            Return (sFundDesc & sAccountDesc).Trim
        End Get
    End Property

    ''' <summary>
    ''' A stored description that is not blank takes precedence. Otherwise the description derived
    ''' from the fund and account is returned, while the stored value stays unchanged.
    ''' </summary>
    Public Overrides Property GLDescription() As String
        Get
            If MyBase.GLDescription.Trim.Length = 0 Then
                Return GLDescriptionFromFundAndAccount
            End If
            Return MyBase.GLDescription
        End Get
        Set(ByVal Value As String)
            MyBase.GLDescription = Value
        End Set
    End Property

End Class
#End Region

#Region " cPaymentTypeFeeTypes Collection "
''' <summary>
''' Adds only constructors to the generated base classes for this table.
''' </summary>
<Description("Identifies which feetype as payment type is allowed to pay. - Collection of cPaymentTypeFeeType objects for tblPaymentTypeFeeType Table")> _
Public Class cPaymentTypeFeeTypes
    Inherits cBasePaymentTypeFeeTypes

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class
#End Region

#Region " cPaymentTypeFeeType Class "
<Description("Identifies which feetype as payment type is allowed to pay. - Individual Row Class for the tblPaymentTypeFeeType Table")> _
Public Class cPaymentTypeFeeType
    Inherits cBasePaymentTypeFeeType

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub
End Class

#End Region
