' Collection class for tblRelatedCase links between cases. UpdateCaseStyleInChildCases copies a
' case style into every linked case whose relation matches the child relation code, leaving alone
' any child whose style was already edited.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Table which links one case to another with a reason stated. - Collection of cRelatedCase objects for tblRelatedCase Table")> _
Public Class cRelatedCases
    Inherits cBaseRelatedCases
#Region "Constructor"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    'mark Obsolete the default constructor
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Public Sub UpdateCaseStyleInChildCases(caseStyle As String)
        ' A blank or whitespace-only style returns at once, so no child case is opened.
        If caseStyle.Trim.Length = 0 Then Exit Sub

        ' The child code comes from the lookup with group "caserelationshiptype" and key "child",
        ' both matched case-insensitively; if no such lookup exists, "CHILD" is used.
        Dim childLookup As cLookup = (From x In Me.GlobalClass.Lookups Where x.LookupGroup.ToLower = "caserelationshiptype" AndAlso x.LookupKey.ToLower = "child").FirstOrDefault
        Dim childCode As String = If(childLookup Is Nothing, "CHILD", childLookup.Code)
        Dim childCase As cCase = Nothing
        For Each relatedCase As cRelatedCase In Me
            If String.Compare(relatedCase.Relation, childCode, True) = 0 Then
                'update child case casestyle if child case casestyle has not been edited by the judge
                childCase = Nothing
                Try
                    childCase = Me.GlobalClass.OpenGlobalCase(relatedCase.ChildCaseID)
                    ' ID > 0 skips a case that did not load.
                    If Not childCase Is Nothing AndAlso childCase.ID > 0 AndAlso Not childCase.CaseStyleEdited Then
                        childCase.CaseStyle = caseStyle
                    End If
                Finally
                    ' Each opened case is closed even when setting the style throws.
                    If Not childCase Is Nothing Then
                        Me.GlobalClass.CloseGlobalCase(childCase, False)
                    End If
                End Try
            End If
        Next

    End Sub
End Class
