Imports System.Text
Imports System.Windows.Forms
Imports FENRIZA.Utilities

''' <summary>
''' Stores information about sources of interest for a casefee.
''' - Individual Row Class for the tblCaseFeeInterest Table
''' </summary>
''' <remarks></remarks>
<System.ComponentModel.Description("Stores information about sources of interest for a casefee. - Individual Row Class for the tblCaseFeeInterest Table")> _
Public Class cCaseFeeInterest
    Inherits cBaseCaseFeeInterest

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Any assignment that raises PropertyChanged for these two properties reverses and writes
    ''' accrual rows immediately. Principal changes are not handled here; callers use
    ''' AdjustAccrualsPerPrincipal for those.
    ''' </summary>
    Private Sub cCaseFeeInterest_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged
        Select Case e.PropertyName
            Case "InterestStartDate"
                AdjustAccrualPerStartDate()
            Case "PercentageRate"
                AdjustAccrualsPerPercentageRate()
        End Select
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="pTotalFee">The total fee will change base on the type of interest researved.</param>
    ''' <param name="pAmountPaid"></param>
    ''' <param name="pInterestAccrued"></param>
    ''' <param name="pInterestPaid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CurrentPerDiemRate(ByVal pTotalFee As Decimal, ByVal pAmountPaid As Decimal, ByVal pWaivedAmount As Decimal, ByVal pInterestAccrued As Decimal, ByVal pInterestPaid As Decimal) As Decimal
        Dim loutstandingFee As New Decimal

        ' InterestType returns Nothing when InterestTypeID is zero or less; that case takes the
        ' else branch.
        If Me.InterestType IsNot Nothing AndAlso Me.InterestType.eInterestType = cCaseFee.eInterestType.Compound Then
            'The interest is compounded so include accrued, unpayed interest in the angle
            loutstandingFee = (pTotalFee - pWaivedAmount) - pAmountPaid + (pInterestAccrued - pInterestPaid)
        ElseIf Me.InterestType IsNot Nothing AndAlso Me.InterestType.eInterestType = cCaseFee.eInterestType.Simple Then
            'The interest is just based on the base casefee
            loutstandingFee = (pTotalFee - pWaivedAmount) - pAmountPaid
        Else
            'There is no interest type so there is no per diem rate
            loutstandingFee = 0
        End If

        ' PercentageRate is applied as a multiplier over a flat 365-day year and the result is
        ' rounded to 4 places. Example: 1,000 outstanding at 0.05 gives 50 / 365 = 0.1370.
        Return Math.Round((loutstandingFee * Me.PercentageRate) / 365, 4)
    End Function


    ''' <summary>
    ''' Indicates if this fee source can be deleted
    ''' Appends a message indicating why it cannot be deleted
    ''' </summary>
    ''' <returns>String: contains the resons the source cannot be deleted</returns>
    ''' <remarks></remarks>
    Public Function CanBeDeleted() As StringBuilder
        ' An empty builder means the source can be deleted; Delete tests its Length.
        Dim lsb As New Text.StringBuilder
        Dim lparentCaseFee As cCaseFee = Nothing
        Dim lloadedParentCasefee As Boolean = False

        ' Use the parent case fee already loaded when this row is attached to one; otherwise
        ' load a separate copy by CaseFeeID.
        If Not Me.ParentCaseFeeInterests Is Nothing AndAlso Not Me.ParentCaseFeeInterests.ParentCaseFee Is Nothing Then
            lparentCaseFee = Me.ParentCaseFeeInterests.ParentCaseFee
        Else
            lparentCaseFee = New cCaseFee(_DB_, GlobalClass)
            lparentCaseFee.Load(Me.CaseFeeID)
            lloadedParentCasefee = True
        End If

        For Each lCFI As cCaseFeeInterestDisbursement In Me.CaseFeeInterestDisbursements
            If lparentCaseFee.CaseFeeDisbursements(lCFI.CaseFeeDisbursementID).AmountPaid > 0 Then
                lsb.AppendLine("Some of the interest has been paid.")
                lsb.AppendLine("This interest source cannot be deleted.")
                ' One paid disbursement is enough to block deletion, so the message is added
                ' only once.
                Exit For
            End If
        Next

        ' Only the copy loaded here is disposed; an attached parent belongs to its collection.
        If lloadedParentCasefee Then
            lparentCaseFee.Dispose()
        End If

        Return lsb
    End Function

    ''' <summary>
    ''' Returns the InterestType object of the Casefee interest.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Just wraps the GlobalClass InterestTypes</remarks>
    Public ReadOnly Property InterestType As cInterestType
        Get
            ' An ID of zero or less means no interest type, and callers test for Nothing.
            If Me.InterestTypeID > 0 Then
                Return Me.GlobalClass.InterestTypes.GetByID(Me.InterestTypeID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Looks at all accrual records that are greater than or equal to the input date,
    ''' if any are found return TRUE.
    ''' </summary>
    ''' <param name="pdate">This is the date to check for.  Example - principal adjustment date or a date the interest needs to be calculated to</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HasInterestAccrualsAfterTransactionDate(ByVal pdate As Date) As Boolean
        For Each lCFIA As cCaseFeeInterestAccrual In Me.CaseFeeInterestAccruals
            ' Reversed accruals are ignored, and only the dates are compared.
            If lCFIA.ReverseDate = Nothing _
            AndAlso lCFIA.StartDate.Date >= pdate.Date Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Sum of all Accruals
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property InterestAccrued As Decimal
        Get
            Return Me.CaseFeeInterestAccruals.InterestAccrued
        End Get
    End Property

    ''' <summary>
    ''' Adds a disbursement that interest will be accrued on.
    ''' </summary>
    ''' <param name="pitd">The Interest Type Disbursement representing the cf->Interest->GL Relationship</param>
    ''' <param name="pcfd">The denormalized CaseFeeDisbursement Object</param>
    ''' <remarks></remarks>
    Public Sub AddDisbursement(ByVal pitd As cInterestTypeDisbursement, ByVal pcfd As cCaseFeeDisbursement)
        Me.CaseFeeInterestDisbursements.AddDisbursement(pitd, pcfd)
    End Sub

    ''' <summary>
    ''' Adds a disbursement that interest will accrue on for cfs without relationships
    ''' </summary>
    ''' <param name="pcfd"></param>
    ''' <param name="pfeepercentage"></param>
    ''' <remarks></remarks>
    Public Sub AddDisbursement(ByVal pcfd As cCaseFeeDisbursement, ByVal pfeepercentage As Decimal)
        Me.CaseFeeInterestDisbursements.AddDisbursement(pcfd, pfeepercentage)
    End Sub

    ''' <summary>
    ''' Gets an accurate projected amount of interest a source will accrue
    ''' </summary>
    ''' <param name="pcasefee">the parent casefee object (or with out nessasary data</param>
    ''' <param name="enddate">The date you want to project interest thru</param>
    ''' <returns>Decimal, the projected interest accrual</returns>
    ''' <remarks></remarks>
    Public Function ForecastAccruals(ByVal pcasefee As cCaseFee, ByVal enddate As Date) As Decimal
        Dim Accruals As cInterestAccruals = Me.CreateAccruals(pcasefee, enddate, False)
        Dim liTemp As Decimal = Accruals.TotalAccrual
        ' The working list is only needed for its total, so it is emptied once the total is
        ' read.
        Accruals.Clear()
        Accruals = Nothing
        Return liTemp
    End Function

    ''' <summary>
    ''' Accrues the actual interest on the source and returns the amount accrued.
    ''' </summary>
    ''' <param name="pcasefee">the parent casefee object (or with out nessasary data</param>
    ''' <param name="enddate">The date you want to accrue the interest thru</param>
    ''' <returns>Decimal, the amount accrued to date</returns>
    ''' <remarks></remarks>
    Public Function AccrueInterest(ByVal pcasefee As cCaseFee, ByVal enddate As Date) As Decimal
        If Me.Suspend Then Return 0
        If Not Me.InterestType Is Nothing AndAlso Me.InterestType.DoNotAccrueInterest = True Then Return 0
        ' A Fixed type with a zero rate never accrues, so no accruals are created for it.
        If (Me.Suspend) OrElse _
        (Not Me.InterestType Is Nothing AndAlso _
        Me.InterestType.PercentageRate = 0 AndAlso _
        Me.InterestType.PercentageRateType = cCaseFee.ePercentageRateType.Fixed) Then
            Return 0
        End If

        ' True makes CreateAccruals save the accruals; ForecastAccruals passes False and saves
        ' nothing.
        Dim Accruals As cInterestAccruals = Me.CreateAccruals(pcasefee, enddate, True)
        Dim liTemp As Decimal = Accruals.TotalAccrual
        Accruals.Clear()
        Accruals = Nothing
        Return liTemp
    End Function

    ''' <summary>
    ''' When an interest percentage is specified, this method is called.  This method creates a list of accruals
    ''' where there are accruals for each of the different percentage periods.  
    ''' 
    ''' This method takes into account all pricinipal and percentage rate changes.
    ''' </summary>
    ''' <param name="pcasefee">The parent case fee</param>
    ''' <param name="theEndDate">The end date accruals will be calculated to</param>
    ''' <param name="AddAccruals">This indicates wheter we are just forcasting or not</param>
    ''' <returns>A collection of cInterestAccrual</returns>
    ''' <remarks>
    ''' This method may create and delete accruals depending on existing accruals and the circumstance.
    ''' </remarks>
    Public Function CreateAccruals(ByVal pcasefee As cCaseFee, ByVal theEndDate As Date, ByVal AddAccruals As Boolean) As cInterestAccruals
        'Get last accrual date
        Dim laccruals As New cInterestAccruals
        ' Accrual always starts from LastAccrualDate, which is never earlier than
        ' InterestStartDate.
        Dim lldate As Date = Me.LastAccrualDate
        ' Compared against the database clock. Once accruals reach today, nothing more is
        ' saved and an empty list is returned; its TotalAccrual is 0. A forecast still runs.
        If AddAccruals AndAlso lldate.Date >= Me._DB.GetCurrentDateTime.Date Then Return laccruals

        If Not Me.InterestType Is Nothing AndAlso Me.InterestType.DoNotAccrueInterest = True Then Return laccruals
        If (Me.Suspend) OrElse _
        (Not Me.InterestType Is Nothing AndAlso _
        Me.InterestType.PercentageRate = 0 AndAlso _
        Me.InterestType.PercentageRateType = cCaseFee.ePercentageRateType.Fixed) Then
            Return laccruals
        End If

        ' pcasefee must not be Nothing; it supplies the ranges from the last accrual date to
        ' theEndDate.
        laccruals = pcasefee.DetermineAccrualRangesPerPrincipalAndPercentageRates(lldate, theEndDate, Me)
        Dim litd As cInterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID)
        ' If the type is not found, the ranges are returned without Calculate and are never
        ' saved.
        If litd Is Nothing Then Return laccruals
        ' Calculate must run before ProcessAccruals, which copies InterestAccrued into the
        ' saved rows. A run that starts where an earlier accrual ends leaves out its own end
        ' day, because that accrual already counted the shared day.
        laccruals.Calculate(Me.CaseFeeInterestAccruals.GetLastAccrualDate.Date <> lldate)

        'note: the interest paid is calculated and pulled if this is the payoff (by using forecastinterest true false)
        If AddAccruals Then
            Me.ProcessAccruals(laccruals)
        End If

        Return laccruals
    End Function

    ''' <summary>
    ''' Gets the last accrual date for a given casefee interest source.
    ''' If there are no accruals, it returns the accrual start date.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LastAccrualDate() As Date
        Dim ldate As Date = Me.CaseFeeInterestAccruals.GetLastAccrualDate
        ' With no accruals, or a last accrual earlier than the start date, the start date is
        ' used. Example: last accrual Mar 1 and start date Apr 1 gives Apr 1. The time of day
        ' is always dropped.
        If ldate = Nothing OrElse ldate < Me.InterestStartDate Then ldate = Me.InterestStartDate
        Return ldate.Date
    End Function

    ''' <summary>
    ''' After accruals are calculated they are added to the parentcase or new accrunowObj is created for a cf without relationships.
    ''' </summary>
    ''' <param name="paccruals"></param>
    ''' <remarks></remarks>
    Private Sub ProcessAccruals(ByVal paccruals As cInterestAccruals)
        If Not Me.InterestType Is Nothing AndAlso Me.InterestType.DoNotAccrueInterest = True Then Return

        Dim lai As cInterestAccrual = Nothing
        Dim lnewAccrual As cCaseFeeInterestAccrual = Nothing

        ' Each row is saved before CreateDisbursements and saved again after it, so the
        ' accrual row is written before its disbursements are created from this source's
        ' disbursements.
        For i As Integer = 0 To paccruals.Count - 1
            lai = paccruals.Item(i)
            lnewAccrual = Me.CaseFeeInterestAccruals.CreateNew
            With lnewAccrual
                .CaseFeeInterestID = Me.ID
                .StartDate = lai.StartDate
                .EndDate = lai.EndDate
                .Principal = lai.Principal
                .InterestRate = lai.Percentage
                .AccrualAmount = lai.InterestAccrued
                .Save()
            End With
            lnewAccrual.CreateDisbursements(Me.CaseFeeInterestDisbursements)
            lnewAccrual.Save()
        Next

        ' Parent totals are refreshed only when this row is attached to a loaded parent case
        ' fee.
        If Not Me.ParentCaseFeeInterests Is Nothing AndAlso Not Me.ParentCaseFeeInterests.ParentCaseFee Is Nothing Then
            Me.ParentCaseFeeInterests.ParentCaseFee.SetInterestFields()
            Me.ParentCaseFeeInterests.ParentCaseFee.SetTotalFee()
        End If

        lai = Nothing
        lnewAccrual = Nothing

        ' Save also saves both child collections before this row.
        Me.Save()
    End Sub

    ''' <summary>
    ''' DO NOT USE THIS METHOD THIS CAN ONLY BE SPECIFIC PER FEE, NOT PER SOURCE!!
    ''' Since the interest pays the first few months not on accruals but on the
    ''' fee rows have the disbursement type 'ReducesPer DiemAmt' to not be counted
    ''' in this interest rate query
    ''' ON NEW PERIODS 
    ''' - IF Interest  Pays Immediately Only pays the amount it takes to get to zero based on the disbursements
    '''  paid after ReducesPerDiemAmt.
    ''' - IF Interest Does Not Pay Immediately the interest waits 2 months for it to start paying interest
    ''' principal.  At that time It only pays what remains after the ReducesPerDiemAmt do.
    ''' </summary>
    ''' <param name="pdate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalInterestAccruedByDate(ByVal pdate As Date) As Decimal
        Return Me.CaseFeeInterestAccruals.TotalInterestAccruedByDate(pdate)
    End Function

    ''' <summary>
    ''' This changes the start date and recreates the accruals
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AdjustAccrualPerStartDate()
        ' Accrual rebuilding only works when this row is attached to a parent collection that
        ' has a case fee; otherwise the date change is kept with no accrual changes.
        If Me.ParentCaseFeeInterests Is Nothing Then Return

        If Me.Suspend Then Return

        Dim lcasefee As cCaseFee = Me.ParentCaseFeeInterests.ParentCaseFee
        If lcasefee Is Nothing Then Return

        Dim laccruals As New cInterestAccruals
        Dim lai As New cInterestAccrual

        Dim lnow As Date = Me._DB.GetCurrentDateTime
        ' Both flags are taken before the loop and before ProcessAccruals adds rows, so they
        ' describe the accruals as they stood before the start date changed.
        Dim lbCreateStartThruFirst As Boolean = (Me.InterestStartDate < Me.CaseFeeInterestAccruals.MinStartDate OrElse Me.CaseFeeInterestAccruals.MinStartDate = Nothing)
        ' True only when accruals exist and the new start date is later than the last of them,
        ' so the later range from the new start date is also accrued.
        Dim lbCreateLastPart As Boolean = (Me.InterestStartDate > Me.CaseFeeInterestAccruals.GetLastAccrualDate AndAlso Me.CaseFeeInterestAccruals.GetLastAccrualDate > Nothing)
        For Each laccrual As cCaseFeeInterestAccrual In Me.CaseFeeInterestAccruals
            If laccrual.ReverseDate = Nothing Then
                ' An accrual that ends on or before the new start date falls entirely outside
                ' the interest period, so it is reversed and nothing replaces it.
                If laccrual.EndDate <= Me.InterestStartDate Then
                    'Reverse it since it completely exists befor the start date.
                    laccrual.ReverseDate = lnow
                    laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                    laccrual.Save()
                ElseIf laccrual.StartDate.Date < Me.InterestStartDate.Date Then
                    'Straddles the InterestStartDate Date.
                    laccrual.ReverseDate = lnow
                    laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                    laccrual.Save()

                    ' The straddling accrual is replaced by the part from the new start date
                    ' to its old end, keeping its principal and rate.
                    lai = New cInterestAccrual
                    With lai
                        .StartDate = Me.InterestStartDate
                        .EndDate = laccrual.EndDate
                        .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                        .Principal = laccrual.Principal
                        .Percentage = laccrual.InterestRate
                    End With
                    laccruals.Add(lai)
                ElseIf laccrual.StartDate >= Me.InterestStartDate Then
                    'keep these but we don't need to do anything.
                    '1. if these were greater than what was here there will be the adjust from last acrual date
                    '2. if these over lap one will be reversed and truedup later.
                    '3. if these are less than there could be a gap in that part of the intest and we would handle
                    '   this with the first part of this funtion (EXISTING CODE)
                End If
            Else
                'already reversed
            End If
        Next

        ' The replacement parts are calculated and saved before the gap fills below, so
        ' MinStartDate at the next step already includes them.
        laccruals.Calculate()
        Me.ProcessAccruals(laccruals) 'save them

        If lbCreateStartThruFirst Then
            ' Fills from the new start date up to the earliest accrual start, leaving out that
            ' day, which the earliest accrual counts. When no accruals exist, it fills up to the
            ' current database time.
            Dim ldatethru As Date = Me.CaseFeeInterestAccruals.MinStartDate
            Dim lbCountEndDay As Boolean = (ldatethru = Nothing)
            If ldatethru = Nothing Then ldatethru = Me._DB.GetCurrentDateTime
            If Me.InterestStartDate.Date < ldatethru.Date Then
                Dim laccruals1 As cInterestAccruals = lcasefee.DetermineAccrualRangesPerPrincipalAndPercentageRates(Me.InterestStartDate, ldatethru, Me)
                laccruals1.Calculate(lbCountEndDay)
                Me.ProcessAccruals(laccruals1) 'save them
                laccruals1.Clear()
                laccruals1 = Nothing
            End If
        End If

        If lbCreateLastPart Then
            ' Fills from the new start date to today's date on the database clock.
            Dim ldatethru As Date = Me._DB.GetCurrentDateTime.Date
            If Me.InterestStartDate < ldatethru.Date Then
                Dim laccruals1 As cInterestAccruals = lcasefee.DetermineAccrualRangesPerPrincipalAndPercentageRates(Me.InterestStartDate, ldatethru, Me)
                laccruals1.Calculate()
                Me.ProcessAccruals(laccruals1) 'save them
                laccruals1.Clear()
                laccruals1 = Nothing
            End If
        End If
    End Sub


    ''' <param name="pdate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPercentageRateByDate(ByVal pdate As Date) As Decimal
        Dim lpercentage_rate As Decimal

        ' Requires an InterestType. Any rate type not listed here returns 0.
        Select Case Me.InterestType.ePercentageRateType
            Case cCaseFee.ePercentageRateType.FixedUseTable, cCaseFee.ePercentageRateType.Fixed
                lpercentage_rate = Me.PercentageRate
            Case cCaseFee.ePercentageRateType.VariableUseTable
                ' Variable types take the table rate in effect on pdate, not the stored
                ' PercentageRate.
                lpercentage_rate = Me.GlobalClass.InterestRates.InterestRateByDate(pdate)
        End Select

        Return lpercentage_rate
    End Function

    ''' <summary>
    ''' Only Fixed rate types are rebuilt when the rate changes. Table-driven types keep their
    ''' accrual history.
    ''' </summary>
    Private Sub AdjustAccrualsPerPercentageRate()
        If Me.Suspend Then Exit Sub

        ' Requires an InterestType; this line dereferences it directly.
        Select Case Me.InterestType.ePercentageRateType
            Case cCaseFee.ePercentageRateType.Fixed

                Dim laccruals As New cInterestAccruals
                Dim lai As cInterestAccrual = Nothing

                Dim lnow As Date = Me._DB.GetCurrentDateTime

                For Each laccrual As cCaseFeeInterestAccrual In Me.CaseFeeInterestAccruals
                    If laccrual.ReverseDate = Nothing Then
                        ' Active accruals are marked reversed as of now; the marks are written
                        ' by Save at the end of this branch.
                        laccrual.ReverseDate = lnow
                        laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                        lai = New cInterestAccrual
                        With lai
                            .StartDate = laccrual.StartDate
                            .EndDate = laccrual.EndDate
                            .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                            .Principal = laccrual.Principal
                            .Percentage = Me.PercentageRate
                        End With
                        laccruals.Add(lai)
                    End If
                Next 'laccrual

                laccruals.Calculate()

                Me.ProcessAccruals(laccruals)

                Me.Save()
                'no need to true up since there is
            Case Else
                'DO NOT CHANGE
        End Select
    End Sub

    ''' <summary>
    ''' PrincipalAdjustment applies from pstartdate up to penddate; outside that range accruals
    ''' keep their principal. Example: Jan 1 to Jan 31 at 1,000 with +200 from Jan 10 to Jan 20
    ''' is reversed and rebuilt as Jan 1 to Jan 10 at 1,000, Jan 10 to Jan 20 at 1,200, and Jan
    ''' 20 to Jan 31 at 1,000.
    ''' </summary>
    Public Sub AdjustAccrualsPerPrincipal(ByVal PrincipalAdjustment As Decimal, ByVal pstartdate As Date, ByVal penddate As Date)
        ' A zero-length or inverted range has nothing to adjust.
        If pstartdate >= penddate Then Exit Sub 'can not have Principal that starts and ends on the same day or after the one
        If Me.Suspend Then Exit Sub

        Dim laccruals As New cInterestAccruals
        Dim lai As cInterestAccrual = Nothing

        Dim lnow As Date = Me._DB.GetCurrentDateTime

        ' Loops over a copied list of IDs, so the loop does not enumerate the live collection
        ' while accruals in it are changed.
        For Each laccrualID As Integer In (From x As cCaseFeeInterestAccrual In Me.CaseFeeInterestAccruals Select x.ID).ToList
            Dim laccrual As cCaseFeeInterestAccrual = Me.CaseFeeInterestAccruals.Item(laccrualID)
            If laccrual.ReverseDate = Nothing Then
                'Determine Where this changing Principal date lis in relation to the accruals
                'IF THE CHANGING DATE IS BEFOR THE ACCRUAL STARTDATE
                If laccrual.StartDate.Date < pstartdate.Date Then
                    'THEN Excrual is prior to the change in principal date.
                    If laccrual.EndDate.Date <= pstartdate.Date Then
                        'THEN Accrual is completely before the change in Principal Amount
                        'nothing to change here and therefore we do not touch it.
                    ElseIf laccrual.EndDate.Date > pstartdate.Date Then
                        'THEN the change in Principal Event fell within this accrual.
                        If laccrual.EndDate.Date <= penddate.Date Then

                            'Reverse THE ABOVE ACCRUAL
                            laccrual.ReverseDate = lnow
                            laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID

                            'we know this fall within one ACCURAL (the one we just reversed)
                            'Create Accrual 1 from Accr A StartDate to Start Date
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = laccrual.StartDate.Date
                                .EndDate = pstartdate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)

                            'Create New Accrual From startdate to end of accrual with new principal
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = pstartdate.Date
                                .EndDate = laccrual.EndDate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal + PrincipalAdjustment
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)
                        Else   'If laccrual.EndDate.Date > penddate.Date

                            '3 parts 
                            'Reverse THE ABOVE ACCRUAL
                            laccrual.ReverseDate = lnow
                            laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                            'Create Accrual 1 from Accr A StartDate to Start Date
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = laccrual.StartDate.Date
                                .EndDate = pstartdate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)

                            'Create New Accrual From startdate to end of accrual with new principal
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = pstartdate.Date
                                .EndDate = penddate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal + PrincipalAdjustment
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)

                            'Create END Accrual from Accr A enddate to rev enddate st enddate
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = penddate.Date
                                .EndDate = laccrual.EndDate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)
                        End If
                    End If
                ElseIf laccrual.StartDate.Date >= pstartdate.Date Then
                    'THEN Accrual is after the change in Principal occurred.
                    If laccrual.StartDate.Date >= penddate.Date Then
                        'THEN Accrual is completely after the change in Principal Amount
                        'nothing to change here and therefore we do not touch it.
                    Else 'new mid accrual
                        '1 or 2 parts (1 modifed // 1 unchanged)
                        If laccrual.EndDate.Date <= penddate.Date Then
                            'Reverse THE ABOVE ACCRUAL
                            laccrual.ReverseDate = lnow
                            laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                            'Create New Accrual From startdate to end of accrual with new principal
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = laccrual.StartDate.Date
                                .EndDate = laccrual.EndDate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal + PrincipalAdjustment
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)
                        Else 'If laccrual.EndDate.Date > penddate.Date 'Need 2 parts adjust and that's it since reveresed date at start of accrual 
                            'Reverse THE ABOVE ACCRUAL
                            laccrual.ReverseDate = lnow
                            laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                            'Create Accrual mid part
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = laccrual.StartDate.Date
                                .EndDate = penddate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal + PrincipalAdjustment
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)

                            'Reverse THE ABOVE ACCRUAL
                            laccrual.ReverseDate = lnow
                            laccrual.ReverseByUserID = Me._DB.CurrentUser.PartyID
                            'reached end of accrual but user set a new pricipal start date end date and now he can modiy the truesdiction.
                            'create new second chuck so the front end date effect event keps the new rate
                            lai = New cInterestAccrual
                            With lai
                                .StartDate = penddate.Date
                                .EndDate = laccrual.EndDate.Date
                                .InterestType = Me.GlobalClass.InterestTypes.Item(Me.InterestTypeID).eInterestType
                                .Principal = laccrual.Principal
                                .Percentage = laccrual.InterestRate
                            End With
                            laccruals.Add(lai)
                        End If
                    End If
                End If
            End If
        Next laccrualID

        ' The new parts are calculated together, so only the latest-ending part counts its end
        ' day.
        laccruals.Calculate()
        Me.ProcessAccruals(laccruals) 'save them
        ' Writes the reversal marks set on the existing accruals in the loop above.
        Me.Save()
    End Sub


    Public Overrides Function Save() As Integer
        ' Child collections are saved before this row.
        Me.SaveChildCollections()
        Return MyBase.Save()
    End Function

    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        ' This check exits without a message; the paid-amount check below shows one.
        If Me.CanBeDeleted.Length > 0 Then Exit Sub

        ' Queries the database for paid GL amounts, independent of the loaded disbursements.
        Dim lpaymentamount As Decimal = Me.TotalAmountPaid(Me.ID)
        If lpaymentamount > 0 Then
            Me.GlobalClass.ShowMessageBox("This interest has an amount paid and cannot be deleted.", "Cannot Delete Interest", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Children are deleted before this row.
        Me.DeleteChildCollections(bSave)
        MyBase.Delete(bSave)
    End Sub
    Private Sub DeleteChildCollections(Optional ByVal bSave As Boolean = False)
        Dim lcnt As Integer
        ' Counts down so the remaining indexes stay valid if Delete removes the item from its
        ' collection.
        For lcnt = Me.CaseFeeInterestDisbursements.Count - 1 To 0 Step -1
            Me.CaseFeeInterestDisbursements.Items(lcnt).Delete(bSave)
        Next

        For lcnt = Me.CaseFeeInterestAccruals.Count - 1 To 0 Step -1
            Me.CaseFeeInterestAccruals.Items(lcnt).Delete(bSave)
        Next
    End Sub
    Private Sub SaveChildCollections()
        Me.CaseFeeInterestDisbursements.Save()
        Me.CaseFeeInterestAccruals.Save()
    End Sub

    ''' <summary>
    ''' Method to get total amount paid by disbursements with interest types and a specific casefee interest
    ''' </summary>
    ''' <param name="pcasefeeinterestID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TotalAmountPaid(ByVal pcasefeeinterestID As Integer) As Decimal
        ' An unsaved or invalid ID returns 0 without querying.
        If pcasefeeinterestID <= 0 Then Return 0
        Dim lsql As New System.Text.StringBuilder
        lsql.AppendLine("SELECT")
        ' ISNULL makes the sum 0 when no GL rows match. The sum is credits minus debits, over
        ' account types L, E and R only.
        lsql.AppendLine("  ISNULL(SUM(gl.CreditAmount- gl.DebitAmount),0)")
        ' NOLOCK reads without taking shared locks, so the sum can include uncommitted rows.
        lsql.AppendLine("FROM tblCaseFeeInterest cfi WITH (NOLOCK)")
        lsql.AppendLine("  INNER JOIN tblCaseFeeInterestDisbursement cfid WITH (NOLOCK)")
        lsql.AppendLine("    ON cfi.CaseFeeInterestID = cfid.CaseFeeInterestID")
        lsql.AppendLine("  INNER JOIN tblCaseFeeDisbursement cfd WITH (NOLOCK)")
        lsql.AppendLine("    ON cfid.CaseFeeDisbursementID = cfd.CaseFeeDisbursementID")
        lsql.AppendLine("  INNER JOIN tblGLDetail gl WITH (NOLOCK)")
        lsql.AppendLine("    ON cfd.CaseFeeDisbursementID = gl.CaseFeeDisbursementID")
        lsql.AppendLine("  INNER JOIN tblMasterGL mgl WITH (NOLOCK)")
        lsql.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID")
        lsql.AppendLine("  INNER JOIN tblMasterAccount ma WITH (NOLOCK)")
        lsql.AppendLine("    ON mgl.MasterAccountID = ma.MasterAccountID")
        lsql.AppendLine("WHERE ")
        lsql.AppendLine("    cfi.CaseFeeInterestID = {0}")
        lsql.AppendLine("  AND")
        lsql.AppendLine("    ma.AccountType in ('L','E','R')")
        Dim lsqlstring As String = String.Format(lsql.ToString, pcasefeeinterestID)
        Return ElvaRo.Conversion.CDecFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(lsqlstring))
    End Function


    Public ReadOnly Property InterestTypeDescription As String
        Get
            If Me.InterestType IsNot Nothing Then
                Return Me.InterestType.Description
            End If

            ' Display text used when no interest type is set.
            Return "N/A"
        End Get
    End Property

    Public ReadOnly Property InterestRate As Decimal
        Get
            Dim lInterestRate As Decimal
            If Me.InterestType IsNot Nothing Then
                Select Case Me.InterestType.ePercentageRateType
                    Case cCaseFee.ePercentageRateType.FixedUseTable, cCaseFee.ePercentageRateType.Fixed
                        lInterestRate = Me.PercentageRate
                    Case cCaseFee.ePercentageRateType.VariableUseTable
                        ' Variable types show the table rate for the current database date.
                        ' Rate types not listed here give 0.
                        lInterestRate = Me.GlobalClass.InterestRates.InterestRateByDate(Me.GlobalClass.Database.GetCurrentDateTime)
                End Select
            Else
                ' Without an interest type the stored PercentageRate is shown.
                lInterestRate = Me.PercentageRate
            End If
            Return lInterestRate
        End Get

    End Property

    ''' <summary>
    ''' To Find out if UI Field should be enabled or disabled for the percentage rate.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CanSelectPercentageRate As Boolean
        Get
            If Me.InterestType IsNot Nothing Then
                ' Only a Fixed type whose own rate is zero lets the user enter a rate; every
                ' other type returns False.
                If Me.InterestType.ePercentageRateType = cCaseFee.ePercentageRateType.Fixed Then
                    If Me.InterestType.PercentageRate = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End If
                Return False
            End If
        End Get
    End Property
End Class

Public Class cInterestAccruals
    Inherits System.Collections.Generic.List(Of cInterestAccrual)

    Public Sub Calculate(Optional ByVal countEndDay As Boolean = True)
        ' Sort by EndDate first, so the range flagged as last is the one ending latest,
        ' whatever order the ranges were added in.
        Me.Sort(Function(x, y) x.EndDate.CompareTo(y.EndDate))
        For i As Integer = 0 To Me.Count - 1
            ' Ranges share boundary dates (one range's EndDate is the next range's StartDate),
            ' so every range counts days without its end day and only the latest range counts
            ' its end day as well, unless countEndDay is False. Example: Jan 1 to Jan 10 and
            ' Jan 10 to Jan 20 give 9 + 11 = 20 days, which is Jan 1 through Jan 20 with no day
            ' counted twice.
            Me(i).Calculate(countEndDay AndAlso i = Me.Count - 1)
        Next
    End Sub

    Public ReadOnly Property TotalAccrual As Decimal
        Get
            Dim ltotal As Decimal = 0
            For Each laccrual As cInterestAccrual In Me
                ltotal += laccrual.InterestAccrued
            Next
            ' Each accrual keeps its full precision and only the sum is rounded to 2 places,
            ' so the total can differ from the sum of the rounded per-accrual amounts.
            Return Math.Round(ltotal, 2)
        End Get
    End Property

End Class

Public Class cInterestAccrual
    Public Property Principal As Decimal
    Public Property StartDate As Date
    Public Property EndDate As Date
    Public Property Percentage As Decimal
    Public Property InterestAccrued As Decimal
    Public Property InterestType As cCaseFee.eInterestType
    Public Property Calculated As Boolean
    Public Sub Calculate(Optional isLast As Boolean = False)
        ' Comparing to Nothing means the date is later than Date.MinValue. If either date is
        ' unset, InterestAccrued is left as it is and Calculated is False.
        If StartDate > Nothing AndAlso EndDate > Nothing Then
            Dim lnDiff As Integer = 0
            If isLast Then
                ' The end day is counted, so a range that starts and ends on the same day
                ' accrues for 1 day.
                lnDiff = DateDiff(DateInterval.Day, StartDate, EndDate) + 1
            Else
                lnDiff = DateDiff(DateInterval.Day, StartDate, EndDate)
            End If
            Me.InterestAccrued = cCaseFee.CalculateInterest(Me.Principal, Me.Percentage, lnDiff, Me.InterestType)
            Me.Calculated = True
        Else
            Me.Calculated = False
        End If

    End Sub
End Class
