Option Strict On

Imports System.Runtime.CompilerServices
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Description("Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing. - Collection of cCaseCompliance objects for tblCaseCompliance Table")>
Public Class cCaseCompliances
    Inherits cBaseCaseCompliances

#Region "Constructors"
    ''' <summary>
    ''' Default constructor, replaced by parameterized constructor because the global FENRIZADatabase object is passed
    ''' </summary>
    ''' 
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ''' <summary>
    ''' Compares by current culture, ignoring case. An empty collection returns False.
    ''' </summary>
    Public Function ComplianceTypeExists(ComplianceType As String) As Boolean

        For Each _record As cCaseCompliance In Me
            If String.Equals(_record.ComplianceType, ComplianceType, StringComparison.CurrentCultureIgnoreCase) = True _
            Then Return True
        Next
        Return False

    End Function

    ''' <summary>
    ''' Adds and saves a new complianceitem of the type passed
    ''' </summary>
    ''' <param name="pcomplianceType">the code to save the record with</param>
    ''' <returns>The saved item</returns>
    Public Function AddCompliance(ByVal pcomplianceType As String) As cCaseCompliance

        Dim _ncf As cCaseCompliance
        ' The new item is saved at once. ParentCase must be set, since its CaseID is read
        ' before the save.
        _ncf = CreateNew()
        _ncf.CaseID = ParentCase.CaseID
        _ncf.ComplianceType = pcomplianceType
        _ncf.Save()
        Return _ncf

    End Function


    ''' <summary>
    ''' Marks 1 or more complianceitems complete based on their type and FENRIZABase item type
    ''' </summary>
    ''' <param name="pBaseItem">The FENRIZABase object to base the complete off </param>
    ''' <param name="pComplianceType">The complianceType to get associated with complianceitems, items of compliancetype will be marked complete</param>
    Public Sub MarkCompliancesComplete(ByVal pBaseItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal pComplianceType As cLookup)

        Dim _baseItemColumn As String = String.Empty
        Dim _item As cCaseCompliance = Nothing

        ' Select Case True takes the first type that matches. For any other item type the
        ' column name stays empty, and FieldExists then decides whether anything matches.
        Select Case True
            Case TypeOf pBaseItem Is cCaseFee : _baseItemColumn = "CaseFeeID"
            Case TypeOf pBaseItem Is cCaseCharge : _baseItemColumn = "CaseChargeID"
            Case TypeOf pBaseItem Is cCase : _baseItemColumn = "CaseID"
        End Select

        ' A null compliance type does nothing. It is checked before the loop because its Code
        ' and LookupKey are read for every item.
        If pComplianceType Is Nothing Then Exit Sub

        Dim i As Integer = Count() - 1
        For i = Count() - 1 To 0 Step -1
            _item = Items(i)
            If _item.FieldExists(_baseItemColumn) Then  'check that the item has the column name, that there is an _id for it in the table, and match up with the baseitem passed
                If ElvaRo.Conversion.CIntFromObj(_item.FieldByName(_baseItemColumn)) = pBaseItem.ID AndAlso _item.ComplianceType = pComplianceType.Code Then
                    ' Types whose lookup key contains completeonzerobalance are completed only
                    ' when the parent case has nothing outstanding. With no parent case they
                    ' are never completed here. Contains is case-sensitive.
                    If pComplianceType.LookupKey.Contains("completeonzerobalance") Then
                        'we want to complete and save it only if the parentcase totalassessed outstanding is zero and the compliance is not previously complete
                        If ParentCase IsNot Nothing AndAlso ParentCase.TotalAssessedAmountOutstanding = 0 _
                        AndAlso _item.Complete = False Then
                            _item.Complete = True
                            _item.CompleteDate = GlobalClass.Database.GetCurrentDateTime()
                            _item.Save()
                        End If
                    Else
                        ' Items already complete keep their first completion date and are not
                        ' saved again.
                        If _item.Complete = False Then
                            _item.Complete = True
                            _item.CompleteDate = GlobalClass.Database.GetCurrentDateTime()
                            _item.Save()
                        End If
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only unfinished items of zero-balance types are completed. Items whose code has no
    ''' ComplianceType lookup are skipped.
    ''' </summary>
    Public Sub MarkCaseCompliancesComplete()

        Dim _complianceType As cLookup = Nothing
        Dim _item As cCaseCompliance = Nothing

        Dim i As Integer = Count() - 1
        For i = Count() - 1 To 0 Step -1
            _item = Items(i)
            _complianceType = GlobalClass.Lookups.GetByCodeLookupGroup(_item.ComplianceType, "ComplianceType")
            If _complianceType IsNot Nothing Then
                If _item.Complete = False AndAlso _complianceType.LookupKey.Contains("completeonzerobalance") Then
                    If ParentCase IsNot Nothing AndAlso ParentCase.TotalAssessedAmountOutstanding = 0 Then
                        _item.Complete = True
                        _item.CompleteDate = GlobalClass.Database.GetCurrentDateTime()
                        _item.Save()
                    End If
                End If
            End If
        Next
        _complianceType = Nothing

    End Sub

    Public Sub UpdateAmountsPaid(ByVal cf As cCaseFee, ByVal pamount As Decimal, Optional ByVal comment As String = "")
        If cf Is Nothing Then Exit Sub
        ' Only items on this fee whose compliance type exists and has ShowRequired set are
        ' updated. The compliance type lookup runs twice for each item.
        Dim lstCcs As List(Of cCaseCompliance) = (From ccs As cCaseCompliance In Me
                                                     Where ccs.CaseFeeID = cf.CaseFeeID _
                                                     AndAlso (GlobalClass.ComplianceTypes.GetByComplianceTypeCode(ccs.ComplianceType) IsNot Nothing) _
                                                     AndAlso GlobalClass.ComplianceTypes.GetByComplianceTypeCode(ccs.ComplianceType).ShowRequired = True).ToList
        If lstCcs.Count > 0 Then
            Dim cOta As cCaseComplianceRequiredAmount = Nothing
            For Each cs As cCaseCompliance In lstCcs
                'since we're going to change totalfee and the in memory COllection of cCaseComplianceRequiredAmounts doesn't reset
                'do this before creating the current one so we have access to retrieve the length of the array
                cs.RequiredAmount = cf.TotalFee

                ' Each matching item gets its own required-amount row holding the same
                ' received amount. Nothing is saved in this method, so saving is left to the
                ' caller.
                cOta = cs.CaseComplianceRequiredAmounts.CreateNew
                With cOta
                    .ReceivedDate = _DB.GetCurrentDateTime
                    .ReceivedAmount = pamount
                    ' Start, end and received dates are all set to the one payment time.
                    .StartDate = .ReceivedDate
                    .EndDate = .ReceivedDate
                    .Comment = comment
                End With

                ' Taken from the fee as it stands. For example, with a 500 fee and 200
                ' outstanding, RequiredAmount becomes 500 and RequiredBalance 200.
                cs.RequiredBalance = cf.AmountOutstanding
            Next
        End If

    End Sub

    ''' <summary>
    ''' Every matching item is reset and saved, whether or not it was complete. pComplianceType
    ''' must not be Nothing, because its Code is read for each item.
    ''' </summary>
    Public Sub MarkCompliancesIncomplete(ByVal pBaseItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal pComplianceType As cLookup)
        Dim _baseItemColumn As String = String.Empty
        Dim _item As cCaseCompliance = Nothing

        Select Case True
            Case TypeOf pBaseItem Is cCaseFee : _baseItemColumn = "CaseFeeID"
            Case TypeOf pBaseItem Is cCaseCharge : _baseItemColumn = "CaseChargeID"
            Case TypeOf pBaseItem Is cCase : _baseItemColumn = "CaseID"
        End Select

        _item = Nothing
        Dim i As Integer = Count() - 1
        For i = Count() - 1 To 0 Step -1
            _item = Items(i)
            If _item.FieldExists(_baseItemColumn) Then  'check that the item has the column name, that there is an _id for it in the table, and match up with the baseitem passed
                If ElvaRo.Conversion.CIntFromObj(_item.FieldByName(_baseItemColumn)) = pBaseItem.ID AndAlso _item.ComplianceType = pComplianceType.Code Then
                    _item.Complete = False
                    ' Nothing for a Date is Date.MinValue.
                    _item.CompleteDate = Nothing
                    _item.Save()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the first match in collection order, or Nothing. When requireIncomplete is
    ''' False, completion state is ignored.
    ''' </summary>
    Public Function GetByComplianceTypeIDAndRequireInComplete(ByVal complianceTypeID As Integer, ByVal requireIncomplete As Boolean) As cCaseCompliance
        Dim _caseComphelper As cCaseCompliance = Nothing
        For i = 0 To Me.Count - 1
            _caseComphelper = Me.Items(i)

            If requireIncomplete Then
                If _caseComphelper.ComplianceTypeID = complianceTypeID AndAlso _caseComphelper.Complete = False Then
                    Return _caseComphelper
                End If
            Else
                If _caseComphelper.ComplianceTypeID = complianceTypeID Then
                    Return _caseComphelper
                End If
            End If
        Next

        Return Nothing
    End Function
End Class
