' Collection of auto-docket field rules keyed by table name and field name, where a FieldName may
' hold a comma-separated list so one rule covers several fields. Lookups scan the loaded rows in
' order. GetByTableNameFieldName uses each row's Added flag so a combination rule is not returned
' twice, which means callers run ResetAdded before a new round of lookups. The shared
' CaseOpenDocketCode searches the global rule set for the case-open rule and falls back to the
' free-text docket code.
Option Strict On
Imports System.ComponentModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting
''' <summary>
''' Collection of cAutoDocketField objects for tblAutoDocketField Table
''' </summary>
<Description("Collection of cAutoDocketField objects for tblAutoDocketField Table - Collection of cAutoDocketField objects for tblAutoDocketField Table")> _
Public Class cAutoDocketFields
    Inherits cBaseAutoDocketFields

    ''' <summary>
    ''' Maps "TableName_FieldName" to the rules for that field; stays Nothing until
    ''' BuildTableFieldIndex fills it.
    ''' </summary>
    Protected _TableFieldIndex As Generic.Dictionary(Of String, cAutoDocketFields) = Nothing
    ''' <summary>
    ''' Creates a new instance of cAutoDocketFields
    ''' </summary>
    ''' <param name="pDB">FENRIZADatabase Connection should be from a cGlobals object the class is going to be attached to.</param>
    ''' <param name="pGlobal">cGlobals, this is the global class the class is going to be attached too.</param>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' True makes any use of this constructor a compile error.
    ''' </summary>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' BuildTableFieldIndex Builds a index by TableName_FieldName
    ''' </summary>
    Protected Sub BuildTableFieldIndex()
        ' Replaces any earlier index in full, so rows added to the collection later are indexed
        ' only on a rebuild.
        _TableFieldIndex = New Generic.Dictionary(Of String, cAutoDocketFields)
        Dim tmpList As New cAutoDocketFields(_DB_, _GlobalClass)
        Dim FieldNames As String() = Nothing
        For Each oADF As cAutoDocketField In Me
            With oADF
                ' A comma-separated FieldName gets one key per listed field. For example, tblCase
                ' with "CaseOpenDate,Status" yields the keys tblCase_CaseOpenDate and
                ' tblCase_Status, both pointing at the same rule. Parts are used exactly as split,
                ' so a space after a comma stays in the key.
                If .FieldName.Contains(",") Then
                    FieldNames = Split(.FieldName, ",")
                    For Each sFieldName As String In FieldNames
                        Dim sKey As String = oADF.FieldTableName & "_" & sFieldName
                        ' Reuses the existing list for a key so each key collects every rule
                        ' naming that field; only a newly created list is added to the dictionary.
                        If _TableFieldIndex.ContainsKey(sKey) Then
                            tmpList = _TableFieldIndex(sKey)
                        Else
                            tmpList = New cAutoDocketFields(_DB_, _GlobalClass)
                        End If
                        tmpList.Add(oADF)
                        If Not _TableFieldIndex.ContainsKey(sKey) Then
                            _TableFieldIndex.Add(sKey, tmpList)
                        End If
                    Next
                    Array.Clear(FieldNames, 0, FieldNames.Length)
                    Array.Resize(FieldNames, 0)
                    FieldNames = Nothing
                Else
                    ' The dictionary is built without a comparer, so keys are case-sensitive and
                    ' lookups must match the stored casing.
                    Dim sKey As String = oADF.FieldTableName & "_" & .FieldName
                    If _TableFieldIndex.ContainsKey(sKey) Then
                        tmpList = _TableFieldIndex(sKey)
                    Else
                        tmpList = New cAutoDocketFields(_DB_, _GlobalClass)
                    End If
                    tmpList.Add(oADF)
                    If Not _TableFieldIndex.ContainsKey(sKey) Then
                        _TableFieldIndex.Add(sKey, tmpList)
                    End If

                End If
            End With
        Next
    End Sub

    Public Function GetByTableNameFieldName(ByVal psFieldTableName As String, ByVal psFieldName As String) As cAutoDocketFields
        Dim _Return As New cAutoDocketFields(_DB_, _GlobalClass)
        Dim FieldNames As String() = Nothing
        For Each oADF As cAutoDocketField In Me
            With oADF
                ' The table name match ignores case, and rows whose Added flag is set are skipped
                ' entirely.
                If String.Compare(.FieldTableName, psFieldTableName, True) = 0 AndAlso Not .Added Then
                    ' Combination rules are marked Added on their first match. A later call for
                    ' another field in the same list (first "Status", then "CaseOpenDate")
                    ' therefore skips that rule until ResetAdded clears the flag.
                    If .FieldName.Contains(",") Then
                        'Combination key
                        FieldNames = Split(.FieldName, ",")
                        For Each sFieldName As String In FieldNames
                            If String.Compare(sFieldName, psFieldName, True) = 0 Then
                                _Return.Add(oADF)
                                oADF.Added = True
                                Exit For
                            End If
                        Next
                        Array.Clear(FieldNames, 0, FieldNames.Length)
                        Array.Resize(FieldNames, 0)
                        FieldNames = Nothing
                    Else
                        'Single Key
                        If String.Compare(.FieldName, psFieldName, True) = 0 Then
                            _Return.Add(oADF)
                        End If

                    End If
                End If
            End With
        Next
        Return _Return
    End Function

    ''' <summary>
    ''' Clears the flags set by GetByTableNameFieldName and must run before a new round of lookups.
    ''' </summary>
    Public Sub ResetAdded()
        For Each oADF As cAutoDocketField In Me
            oADF.Added = False
        Next
    End Sub

    ''' <summary>
    ''' Case-insensitive search in collection order; the first match wins, and Nothing is returned
    ''' when no rule matches.
    ''' </summary>
    Public Overrides Function GetByProgramKey(pKey As String) As cAutoDocketField
        For Each oADF As cAutoDocketField In Me
            If String.Compare(oADF.ProgramKey, pKey, True) = 0 Then
                Return oADF
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Class Function to Return the docket code associated with opening a case manually or when the case opens.
    ''' </summary>
    ''' <param name="Globals">Global Class to get the docket code constants from</param>
    ''' <returns>cDocketCode</returns>
    Public Shared Function CaseOpenDocketCode(ByVal Globals As cGlobal, ByVal pcase As cCase) As cDocketCode
        ' The first pass needs an exact, case-sensitive tblCase and a FieldName of just
        ' CaseOpenDate. With no case given, the first such rule wins; otherwise it takes the first
        ' rule whose conditionals pass for the case.
        For Each oAutoDocket As cAutoDocketField In Globals.AutoDocketFields
            If oAutoDocket.FieldTableName = "tblCase" AndAlso oAutoDocket.FieldName = "CaseOpenDate" Then
                If Not pcase Is Nothing Then
                    If oAutoDocket.CheckConditionals(pcase, pcase) Then
                        Return Globals.DocketCodes(oAutoDocket.DocketCodeID)
                    End If
                Else
                    Return Globals.DocketCodes(oAutoDocket.DocketCodeID)
                End If
            End If
        Next
        ' The second pass loosens both tests: the table name ignores case and FieldName only has
        ' to contain CaseOpenDate, which also catches combination lists.
        For Each oAutoDocket As cAutoDocketField In Globals.AutoDocketFields
            If String.Compare(oAutoDocket.FieldTableName, "tblCase", True) = 0 AndAlso oAutoDocket.FieldName.Contains("CaseOpenDate") Then
                If Not pcase Is Nothing Then
                    If oAutoDocket.CheckConditionals(pcase, pcase) Then
                        Return Globals.DocketCodes(oAutoDocket.DocketCodeID)
                    End If
                Else
                    Return Globals.DocketCodes(oAutoDocket.DocketCodeID)
                End If
            End If
        Next

        'Fall back to a freetext docket for this case.
        If Globals.DocketCodes.GetFreeTypeID > 0 Then
            Return Globals.DocketCodes(Globals.DocketCodes.GetFreeTypeID)
        End If
        ' Nothing results when neither pass matched and the free-type ID is zero or less.
        Return Nothing
    End Function
End Class
