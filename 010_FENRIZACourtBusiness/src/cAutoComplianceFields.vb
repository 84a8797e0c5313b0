' Holds auto-compliance field rows and the helpers that filter them and decide whether one applies
' to a case. GetByTableNameFieldName builds a new collection of the rows that match a table name
' and a field name, where a row's FieldName may be a comma-separated list. Rows matched through
' such a list get their Added flag set, and ResetAdded clears that flag on every row. The shared
' helpers check whether a row fits a case's court type, case type and allowed compliance types,
' and whether its compliance should be added given the case's existing compliances.
Imports System.Collections.ObjectModel
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.ComponentModel.Description("Contains information related to auto generating compliances. - Collection of cAutoComplianceField objects for tblAutoComplianceField Table")> _
Public Class cAutoComplianceFields
    Inherits cBaseAutoComplianceFields

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '****************************************************************************************
    '** Special Continuing Education for Grand Rah Three                
    '** ********************************************************************************
    '**
    '  You can not comment out constructors on a base class, 
    '  if the base class is marked as a serializable class.
    '  DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web,
    '  use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Methods - Public "

    ''' <summary>
    ''' Table and field names are compared without regard to case, and each entry of a comma list is
    ''' trimmed first. For example, FieldName "CaseStatus, JudgeID" matches psFieldName "judgeid".
    ''' The Contains check keeps a row from appearing twice in the result.
    ''' </summary>
    Public Overloads Function GetByTableNameFieldName(ByVal psFieldTableName As String, ByVal psFieldName As String) As cAutoComplianceFields

        Dim oRetAutoComplianceFields As New cAutoComplianceFields(Me._DB_, Me._GlobalClass)

        For Each oAutoComplianceField As cAutoComplianceField In Me
            With oAutoComplianceField
                If String.Compare(.FieldTableName, psFieldTableName, True) = 0 _
                    AndAlso Not oRetAutoComplianceFields.Contains(oAutoComplianceField) Then
                    If .FieldName.Contains(",") Then
                        Dim saFields() As String = Split(.FieldName, ",")
                        For Each sFieldName As String In saFields
                            If String.Compare(sFieldName.Trim, psFieldName, True) = 0 Then
                                oRetAutoComplianceFields.Add(oAutoComplianceField)
                                oAutoComplianceField.Added = True
                                ' Stops at the first matching list entry so the row is added only
                                ' once.
                                Exit For
                            End If
                        Next
                        Array.Clear(saFields, 0, saFields.Length)
                        Array.Resize(saFields, 0)
                        saFields = Nothing
                    ElseIf String.Compare(.FieldName, psFieldName, True) = 0 Then
                        oRetAutoComplianceFields.Add(oAutoComplianceField)
                    End If
                End If
            End With
        Next
        Return oRetAutoComplianceFields
    End Function

    Public Sub ResetAdded()
        For Each oAutoComplianceField As cAutoComplianceField In Me
            oAutoComplianceField.Added = False
        Next
    End Sub

#End Region

#Region " Methods - Public Shared "

    ''' <summary>
    ''' Returns False if either argument is Nothing or the case has no court type (0).
    ''' </summary>
    Public Shared Function PertainsToCourtTypeCaseType(ByVal autoComplianceField As cAutoComplianceField, ByVal thisCase As cCase) As Boolean
        If autoComplianceField Is Nothing OrElse thisCase Is Nothing Then Return False

        If thisCase.CourtTypeID = 0 Then Return False

        ' The compliance-type check runs only when ComplianceTypes knows the row's
        ' ComplianceTypeID. That type's code must then appear among the "ComplianceType" lookups
        ' for the case's court type.
        Dim oLookups As List(Of cLookup) = thisCase.GlobalClass.GetCourtTypeLookupGroupLookups("ComplianceType", thisCase.CourtTypeCode)
        If thisCase.GlobalClass.ComplianceTypes(autoComplianceField.ComplianceTypeID) IsNot Nothing Then
            Dim sComplianceType As String = thisCase.GlobalClass.ComplianceTypes(autoComplianceField.ComplianceTypeID).ComplianceTypeCode
            If oLookups.Where(Function(x) String.Compare(x.Code, sComplianceType, True) = 0).FirstOrDefault Is Nothing Then
                oLookups.Clear()
                oLookups = Nothing
                Return False
            End If
        End If
        oLookups.Clear()
        oLookups = Nothing

        ' A row CourtTypeID or CaseTypeID of 0 matches any value. If the case has no case type, a
        ' row that names one fails: a row with CourtTypeID 0 and CaseTypeID 5 on a case with
        ' CaseTypeID 0 returns False at 190.
        If (thisCase.CourtTypeID = autoComplianceField.CourtTypeID OrElse autoComplianceField.CourtTypeID = 0) Then
            If thisCase.CaseTypeID > 0 Then
                If autoComplianceField.CaseTypeID = thisCase.CaseTypeID OrElse autoComplianceField.CaseTypeID = 0 Then Return True
                Return False
            ElseIf autoComplianceField.CaseTypeID > 0 Then
                Return False
            End If
            Return True
        End If
        Return False
    End Function

    Public Shared Function ShouldAdd(ByVal autoComplianceField As cAutoComplianceField, ByVal thisCase As cCase) As Boolean
        If autoComplianceField Is Nothing OrElse thisCase Is Nothing Then Return False

        ' AddType 1 and 2 both reject the row when GetByComplianceTypeIDAndRequireInComplete finds
        ' a compliance of the row's type; they pass True and False respectively. Any AddType other
        ' than 0, 1 or 2 falls through to False.
        Select Case autoComplianceField.AddType
            Case 0 ' Always 
                Return True
            Case 1 ' If does not exist
                If thisCase.CaseCompliances.GetByComplianceTypeIDAndRequireInComplete(autoComplianceField.ComplianceTypeID, True) IsNot Nothing Then
                    Return False
                End If
                Return True
            Case 2 ' If does not exist or exists and is marked complete.
                If thisCase.CaseCompliances.GetByComplianceTypeIDAndRequireInComplete(autoComplianceField.ComplianceTypeID, False) IsNot Nothing Then
                    Return False
                End If
                Return True
        End Select

        Return False
    End Function
#End Region

End Class
