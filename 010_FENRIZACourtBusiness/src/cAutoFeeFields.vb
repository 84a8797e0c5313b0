' Filters and classifies auto-fee field rows for a case. GetByTableNameFieldName builds a new
' collection of the rows bound to a given table and field, and marks rows matched through a
' comma-separated field list as Added; ResetAdded clears that mark on every row. The two shared
' functions decide independently whether one row applies to a case's court and case type, and
' whether its fee should be added given the fees the case already has.
Imports FENRIZA.Court.Data

''' <summary>
''' Contains information related to auto generating fees. - Collection of cAutoFeeField objects for tblAutoFeeField Table
''' </summary>
<System.ComponentModel.Description("Contains information related to auto generating fees. - Collection of cAutoFeeField objects for tblAutoFeeField Table")> _
Public Class cAutoFeeFields
    Inherits cBaseAutoFeeFields

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Matches FieldTableName and FieldName case-insensitively. A FieldName holding a
    ''' comma-separated list matches when any trimmed entry equals psFieldName, so 'Amount, Total'
    ''' matches 'total'. Rows already in the result are skipped.
    ''' </summary>
    Public Function GetByTableNameFieldName(ByVal psFieldTableName As String, ByVal psFieldName As String) As cAutoFeeFields
        Dim ary() As String
        Dim e As IEnumerator(Of cAutoFeeField) = Nothing
        Dim pReturn As New cAutoFeeFields(MyBase._DB_, MyBase._GlobalClass)
        Try
            e = MyBase.GetEnumerator
            Do While e.MoveNext
                Dim pItem As cAutoFeeField = e.Current
                With pItem
                    If String.Compare(.FieldTableName, psFieldTableName, True) = 0 AndAlso Not pReturn.Contains(pItem) Then
                        If .FieldName.Contains(",") Then
                            ary = Split(.FieldName, ",")
                            For Each sFieldName As String In ary
                                If String.Compare(sFieldName.Trim, psFieldName, True) = 0 Then
                                    pReturn.Add(pItem)
                                    ' Only list matches set Added; a single-name match at the
                                    ' plain comparison below leaves the flag as it was.
                                    pItem.Added = True
                                    Exit For
                                End If
                            Next
                            Array.Clear(ary, 0, ary.Length)
                            Array.Resize(ary, 0)
                            ary = Nothing
                        Else
                            If String.Compare(.FieldName, psFieldName, True) = 0 Then pReturn.Add(pItem)
                        End If
                    End If
                End With
            Loop

        Finally
            If Not IsNothing(e) Then e.Dispose()
        End Try


        Return pReturn

    End Function

    Public Sub ResetAdded()
        Dim e As IEnumerator(Of cAutoFeeField) = Nothing
        Try
            e = MyBase.GetEnumerator
            Do While e.MoveNext
                Dim pItem As cAutoFeeField = e.Current
                pItem.Added = False
            Loop

        Finally
            If Not IsNothing(e) Then e.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' A zero ID on the fee row means any court or any case type, while a case with CourtTypeID 0
    ''' matches nothing. For example, a row with court 0 and case type 5 applies to a case with
    ''' court 3 and case type 5. It does not apply to a case with case type 0, because such a case
    ''' accepts only rows whose CaseTypeID is not positive.
    ''' </summary>
    Public Shared Function PertainsToCourtTypeCaseType(ByVal autoFeeField As cAutoFeeField, ByVal thisCase As cCase) As Boolean
        If autoFeeField Is Nothing OrElse thisCase Is Nothing Then
            Return False
        End If
        Dim bReturn As Boolean

        If thisCase.CourtTypeID = 0 Then
            Return False
        ElseIf thisCase.CourtTypeID = autoFeeField.CourtTypeID OrElse autoFeeField.CourtTypeID = 0 Then
            If thisCase.CaseTypeID > 0 Then
                If autoFeeField.CaseTypeID = thisCase.CaseTypeID OrElse autoFeeField.CaseTypeID = 0 Then
                    bReturn = True
                Else
                    Return False
                End If
            Else
                If autoFeeField.CaseTypeID > 0 Then
                    Return False
                Else
                    bReturn = True
                End If
            End If
        Else
            Return False
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' ALWAYS gives True, and NOFEE gives True only when CaseFees returns Nothing for the row's
    ''' FeeID. Any other AddType, or a Nothing argument, gives False.
    ''' </summary>
    Public Shared Function ShouldAdd(ByVal autoFeeField As cAutoFeeField, ByVal thisCase As cCase) As Boolean
        If autoFeeField Is Nothing OrElse thisCase Is Nothing Then
            Return False
        End If
        Dim bReplace As Boolean

        With autoFeeField
            Select Case .AddType
                Case cAutoFeeField.eAddType.ALWAYS
                    bReplace = True
                Case cAutoFeeField.eAddType.NOFEE
                    If (thisCase.CaseFees(.FeeID) Is Nothing) Then
                        bReplace = True
                    End If
            End Select
        End With

        Return bReplace

    End Function

End Class
