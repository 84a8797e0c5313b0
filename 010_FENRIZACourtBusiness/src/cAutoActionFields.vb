Imports System.ComponentModel
<System.ComponentModel.Description("Contains information for auto-executing tasks.  - Collection of cAutoActionField objects for tblAutoActionField Table")> _
Public Class cAutoActionFields
    Inherits cBaseAutoActionFields

#Region "Constructor"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns cAutoActionFields for psFieldTableName and Field Name
    ''' </summary>
    ''' <param name="psFieldTableName"></param>
    ''' <param name="psFieldName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetByTableNameFieldName(ByVal psFieldTableName As String, ByVal psFieldName As String) As cAutoActionFields
        ' The result shares this list's database and global.
        Dim laList As New cAutoActionFields(_DB_, _GlobalClass)
        Dim laListInner() As String
        For Each loField As cAutoActionField In Me
            With loField
                ' Table names compare without case. A field already in the result is not added
                ' twice.
                If String.Compare(.FieldTableName, psFieldTableName, True) = 0 AndAlso laList.Contains(loField) = False Then
                    'if field name contains a "," then there
                    'are more than one field names that involved
                    'more than 1 tblAutoFieldName record.
                    If .FieldName.Contains(",") = True Then
                        ' Each part of a comma list is trimmed, so "A, B" matches "b".
                        laListInner = Split(.FieldName, ",")
                        For Each lsFieldName As String In laListInner
                            If String.Compare(lsFieldName.Trim, psFieldName, True) = 0 Then
                                'if we find this auto action field, add it
                                laList.Add(loField)
                                ' Added is set only for comma-list matches. ResetAdded clears
                                ' it.
                                loField.Added = True
                                Exit For
                            End If
                        Next
                        Array.Clear(laListInner, 0, laListInner.Length)
                        Array.Resize(laListInner, 0)
                        laListInner = Nothing
                    Else
                        ' A single field name is compared whole and untrimmed, ignoring case.
                        If String.Compare(.FieldName, psFieldName, True) = 0 Then
                            laList.Add(loField)
                        End If
                    End If
                End If
            End With
        Next
        Return laList
    End Function

    ''' <summary>
    ''' reset the added flags on each object in the list
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetAdded()
        ' Clears the Added flags set by GetByTableNameFieldName before the next pass.
        For Each loField As cAutoActionField In Me
            loField.Added = False
        Next
    End Sub

#End Region

End Class
