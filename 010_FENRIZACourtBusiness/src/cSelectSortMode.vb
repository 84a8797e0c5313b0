' Marks items as selected or not by writing True or False into a chosen boolean field.
' InitializeSelect has to run first: it stores the target field name, turns the ALL and NONE mode
' keys into flags, and fills each cSelectSortModeField's SelectValue from a reference item or from
' the field's own ValueText. SelectItem and the two SelectItems overloads then compare each item's
' values with those stored SelectValues. Both steps share one lazily built parser for property
' names that contain {{ expressions.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
<Description("Holds the select and sort modes for In Court Processing - Individual Row Class for the tblSelectSortMode Table")> _
Public Class cSelectSortMode
    Inherits cBaseSelectSortMode

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    Private _parser As ElvaRo.FENRIZAParser = Nothing
    ''' <summary>
    ''' Created on first use and kept for the life of the instance; OwnerObject and Text are
    ''' overwritten before each Run, so each Run sees only the item and text set just before it.
    ''' </summary>
    Private ReadOnly Property Parser() As ElvaRo.FENRIZAParser
        Get
            If _parser Is Nothing Then
                _parser = New ElvaRo.FENRIZAParser(False, False)
            End If
            Return _parser
        End Get
    End Property

    Private Property SelectAll As Boolean
    Private Property SelectNone As Boolean

    Private _selectField As String = String.Empty
    Private ReadOnly Property SelectFieldName As String
        Get
            Return _selectField
        End Get
    End Property

    ''' <summary>
    ''' True when every field is of type VALUE, and also when there are no fields; a single MATCH
    ''' field makes it False.
    ''' </summary>
    Public ReadOnly Property ImmediateSelect() As Boolean
        Get
            Dim ret As Boolean = True
            For Each sortModeField As cSelectSortModeField In Me.SelectSortModeFields
                If sortModeField.eMatchType <> cSelectSortModeField.SelectMatchType.VALUE Then
                    ret = False
                    Exit For
                End If
            Next
            Return ret
        End Get
    End Property

    Public Sub InitializeSelect(ByVal pbaseItem As FENRIZABaseClassItem, ByVal pselectfieldName As String)
        SelectAll = False
        SelectNone = False
        _selectField = pselectfieldName

        ' For ALL or NONE the method returns here, so SelectValues are left as they were and the
        ' reference item's ICPSelected field is not set.
        If String.Compare(Me.SelectModeKey, "ALL") = 0 Then
            SelectAll = True
            Exit Sub
        ElseIf String.Compare(Me.SelectModeKey, "NONE") = 0 Then
            SelectNone = True
            Exit Sub
        End If

        If pbaseItem IsNot Nothing Then
            For Each sortModeField As cSelectSortModeField In Me.SelectSortModeFields
                ' MATCH is tested case-insensitively; any other type copies the field's constant
                ' ValueText.
                If String.Compare(sortModeField.MatchType, "MATCH", True) = 0 Then
                    sortModeField.SelectValue = Nothing
                    ' A name containing {{ is run as a parser expression against the reference
                    ' item; otherwise it is read as a plain field.
                    If sortModeField.PropertyName.Contains("{{") Then
                        Parser.OwnerObject = pbaseItem
                        Parser.Text = sortModeField.PropertyName
                        sortModeField.SelectValue = Parser.Run(False, True)
                    Else
                        sortModeField.SelectValue = pbaseItem.FieldByName(sortModeField.PropertyName)
                    End If
                Else
                    sortModeField.SelectValue = sortModeField.ValueText
                End If
            Next
        Else
            ' Without a reference item every SelectValue becomes an empty string, so later only
            ' items whose values print as empty will match.
            For Each sortModeField As cSelectSortModeField In Me.SelectSortModeFields
                sortModeField.SelectValue = ""
            Next
        End If

        If pbaseItem IsNot Nothing Then
            If pbaseItem.FieldExists("ICPSelected") Then
                pbaseItem.FieldByName("ICPSelected") = True
            End If
        End If
    End Sub

    Public Sub SelectItems(ByVal pcol As SortedDictionary(Of Integer, FENRIZABaseClassItem))
        For Each key As Integer In pcol.Keys
            SelectItem(pcol(key))
        Next
    End Sub

    Public Sub SelectItems(ByVal pcol As IPTGBaseClassCollection)
        For Each item As FENRIZABaseClassItem In pcol.InnerList
            SelectItem(item)
        Next
    End Sub

    Public Sub SelectItem(ByVal pitem As FENRIZABaseClassItem)
        Dim o As Object = Nothing
        ' Items without the select field are left untouched.
        If pitem.FieldExists(SelectFieldName) Then
            If SelectAll Then
                pitem.FieldByName(SelectFieldName) = True
            ElseIf SelectNone Then
                pitem.FieldByName(SelectFieldName) = False
            Else
                Dim ret As Boolean = True
                For Each sortModeField As cSelectSortModeField In Me.SelectSortModeFields
                    If sortModeField.PropertyName.Contains("{{") Then
                        Parser.OwnerObject = pitem
                        Parser.Text = sortModeField.PropertyName
                        o = Parser.Run(False, True)
                    Else
                        o = pitem.FieldByName(sortModeField.PropertyName)
                    End If
                    ' Values are compared as text, so a stored 5 and a field holding "5" match;
                    ' the first mismatch stops the loop, and with no fields ret stays True.
                    ret = (sortModeField.SelectValue.ToString = o.ToString)
                    If Not ret Then Exit For
                Next
                pitem.FieldByName(SelectFieldName) = ret
            End If
        End If
    End Sub

End Class
