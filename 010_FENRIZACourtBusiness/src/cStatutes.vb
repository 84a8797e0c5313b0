' Statute collection that supplies Windows Forms autocomplete lists built from its items. Two
' lists, keyed by statute number and by user-defined code, are built lazily and kept until
' Dispose. GetAutoCompleteData handles any field, with an optional filter, through a helper cache
' keyed by field and filter. Load primes that cache for UserDefinedCode. The code and number
' lookups return the first item that matches without regard to case.
Imports System.Windows.Forms

Partial Public Class cStatutes
    Inherits cBaseStatutes
    Implements FENRIZA.SharedRemoting.IAutoCompleteSupport
#Region "Properties"
    Private macsColByStatuteNumber As AutoCompleteStringCollection = Nothing
    Private macsColByStatuteCode As AutoCompleteStringCollection = Nothing
    ''' <summary>
    ''' The list is built once from the current items; only Dispose clears it here, so items loaded
    ''' later do not appear.
    ''' </summary>
    Public ReadOnly Property AutoCompleteCustomSourceByStatuteNumber() As AutoCompleteStringCollection
        Get
            If macsColByStatuteNumber Is Nothing Then
                macsColByStatuteNumber = GetAutoCompleteCustomSourceByStatuteNumber()
            End If
            Return macsColByStatuteNumber
        End Get
    End Property
    Public ReadOnly Property AutoCompleteCustomSourceByStatuteCode() As AutoCompleteStringCollection
        Get
            If macsColByStatuteCode Is Nothing Then
                macsColByStatuteCode = GetAutoCompleteCustomSourceByStatuteCode()
            End If
            Return macsColByStatuteCode
        End Get
    End Property
    Public Function GetAutoCompleteCustomSourceByStatuteNumber() As AutoCompleteStringCollection
        Dim lcs As New AutoCompleteStringCollection
        Dim loItem As cStatute
        ' This leaves the collection itself sorted by StatuteNumber. GetAutoCompleteData, by
        ' contrast, restores the previous sort.
        Sort("StatuteNumber")
        For Each loItem In Me
            lcs.Add(loItem.StatuteNumber)
        Next
        Return lcs
    End Function
    Public Function GetAutoCompleteCustomSourceByStatuteCode() As AutoCompleteStringCollection
        Dim lcs As New AutoCompleteStringCollection
        Dim loItem As cStatute
        Sort("UserDefinedCode")
        For Each loItem In Me
            lcs.Add(loItem.UserDefinedCode)
        Next
        Return lcs
    End Function
#End Region 'Properties

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDb, pGlobal)
    End Sub

    Public Overrides Sub Dispose()
        If Me._AutoCompleteData IsNot Nothing Then Me._AutoCompleteData.Dispose()
        Me._AutoCompleteData = Nothing

        Me.macsColByStatuteCode = Nothing
        Me.macsColByStatuteNumber = Nothing
        MyBase.Dispose()
    End Sub

    Public Overrides Function Load() As Integer
        Dim lnMax As Integer = MyBase.Load()
        ' Builds the UserDefinedCode list right after the rows load, discards it, and passes
        ' through the base load's return value.
        GetAutoCompleteData("UserDefinedCode", Nothing)
        Return lnMax
    End Function
#Region "Get Data Functions"
    Protected _AutoCompleteData As FENRIZA.SharedRemoting.FENRIZAAutoCompleteHelper = New FENRIZA.SharedRemoting.FENRIZAAutoCompleteHelper()
    Public Function GetAutoCompleteData(ByVal psField As String, ByVal pFilter As FENRIZA.SharedRemoting.FENRIZAFilterValue) As AutoCompleteStringCollection Implements FENRIZA.SharedRemoting.IAutoCompleteSupport.GetAutoCompleteData
        If Me._AutoCompleteData Is Nothing Then Return Nothing
        Dim lcs As AutoCompleteStringCollection = Nothing
        'check the cache, return if it is there
        If Me._AutoCompleteData.ContainsByFieldAndfilter(psField, pFilter) Then lcs = _AutoCompleteData.GetByFieldAndFilter(psField, pFilter)
        If lcs Is Nothing Then
            lcs = New AutoCompleteStringCollection()
            ' Saves the active sort so the property-based sort below can be undone once the list
            ' is built.
            Dim stemp As String = Me._ActiveSortString
            Me.Sort(New FENRIZA.Shared.Comparison.DynamicStringPropertyComparer(Of cStatute)(psField))
            For Each loitem As cStatute In Me
                ' With no filter field, every item contributes. Otherwise only items whose filter
                ' field passes DoCompare are added, and a null field value becomes an empty
                ' string.
                If pFilter IsNot Nothing AndAlso pFilter.Field <> "" Then
                    If pFilter.DoCompare(loitem.FieldByName(pFilter.Field), Nothing) Then
                        lcs.Add(ElvaRo.StringUtils.GetString(loitem.FieldByName(psField), ""))
                    End If
                Else
                    lcs.Add(ElvaRo.StringUtils.GetString(loitem.FieldByName(psField), ""))
                End If
            Next
            Me.Sort(stemp)
            ' Stores the list under this field and filter so the lookup above can find it on later
            ' calls.
            _AutoCompleteData.addByFieldFilter(lcs, psField, pFilter)
        End If
        Return lcs
    End Function
#End Region 'Get Data Functions
    Public Function GetByUserDefinedCode(ByVal pcode As String) As cStatute
        ' A blank code returns Nothing. Both sides are trimmed before the comparison, which
        ' ignores case.
        If pcode.Trim.Length = 0 Then Return Nothing

        For Each ldata As cStatute In Me
            If String.Compare(ldata.UserDefinedCode.Trim, pcode.Trim, True) = 0 Then
                Return ldata
            End If
        Next
        Return Nothing
    End Function
    Public Function GetByStatuteNumber(ByVal pnumber As String) As cStatute
        If pnumber.Trim.Length = 0 Then Return Nothing

        For Each ldata As cStatute In Me
            ' Only the stored number is trimmed here, so an argument with surrounding spaces finds
            ' no match.
            If String.Compare(ldata.StatuteNumber.Trim, pnumber, True) = 0 Then
                Return ldata
            End If
        Next
        Return Nothing
    End Function
End Class
