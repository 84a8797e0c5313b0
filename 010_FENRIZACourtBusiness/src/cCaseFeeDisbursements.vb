' Holds a case fee's disbursement entries and works out how much has been paid on them, how
' interest is spread across them, and which interest disbursements to add.
' AmountPaidOnDisbursementsByDate starts each entry at its DisburseAmount and subtracts ledger
' credits net of debits read from the database. The two TotalAmountPaidOn methods turn that
' remaining balance back into an amount paid, split into interest and non-interest entries.
' AddInterestDisbursements works in one of two ways. It either pairs each non-interest entry with
' a new saved interest entry weighted by GetDisburseAmountPercentages, or it creates one entry per
' interest type disbursement the case fee interest lacks. The second way relies on MemoryFeeID and
' the parent case fee being set first.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Core
Imports FENRIZA.Utilities
Imports FENRIZA.Utilities.eRecordDocuments
Imports FENRIZA.Interfaces
Imports ElvaRo.Conversion
Imports System.Text

Public Class cCaseFeeDisbursements
    Inherits cBaseCaseFeeDisbursements

    ''' <summary>
    ''' The database and global context passed here back the ledger query, the Save calls and the
    ''' GlobalClass fee and interest type lookups below.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Marked obsolete with the error flag set, so any code calling this parameterless constructor
    ''' fails to compile.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Fee definition ID that AddInterestDisbursement uses to find the fee's disbursement setup in
    ''' GlobalClass.Fees; it stays 0 until a caller sets it, so set it before adding user determined
    ''' interest.
    ''' </summary>
    Public Property MemoryFeeID() As Int32 = 0
    ''' <summary>
    ''' DateTime.MinValue serves as the not-set value, so any entry with a later
    ''' InactivePerStatuteFeeChange date counts as inactive.
    ''' </summary>
    Public Function HasInactiveDisbursements() As Boolean
        Return Me.Where(Function(x) x.InactivePerStatuteFeeChange > DateTime.MinValue).ToList.Count > 0
    End Function
    ''' <summary>
    ''' Sums CalculatedAmount over every entry, interest entries included; an empty collection gives
    ''' 0.
    ''' </summary>
    Public Function TotalCalculatedAmount() As Decimal
        Dim retval As Decimal = 0D
        For Each cfd As cCaseFeeDisbursement In Me
            retval += cfd.CalculatedAmount
        Next
        Return retval
    End Function
    Public Enum eFeeDisbursementIDSeacrhType
        ExcludeInterestFeeDisbursementType = 0
        InterestFeeDisbursementTypeOnly = 1
    End Enum
    ''' <summary>
    ''' An interest entry made by CreateInterestDisbursement carries the same FeeDisbursementID as
    ''' the entry it came from, so SearchType picks which of the two kinds to match. The first match
    ''' in collection order is returned, or Nothing when no entry matches.
    ''' </summary>
    Public Function GetByFeeDisbursementID(ByVal pFeeDisbID As Int32, Optional SearchType As eFeeDisbursementIDSeacrhType = eFeeDisbursementIDSeacrhType.ExcludeInterestFeeDisbursementType) As cCaseFeeDisbursement
        'render version aware
        Select Case SearchType
            Case eFeeDisbursementIDSeacrhType.ExcludeInterestFeeDisbursementType
                For Each cfd As cCaseFeeDisbursement In Me
                    If cfd.FeeDisbursementID = pFeeDisbID AndAlso _
                            cfd.FeeDisbursementType <> CInt16FromObj(CourtConstants.FeeDisbursementTypes.Interest) Then
                        Return cfd
                    End If
                Next
            Case eFeeDisbursementIDSeacrhType.InterestFeeDisbursementTypeOnly
                For Each cfd As cCaseFeeDisbursement In Me
                    If cfd.FeeDisbursementID = pFeeDisbID AndAlso _
                            cfd.FeeDisbursementType = CInt16FromObj(CourtConstants.FeeDisbursementTypes.Interest) Then
                        Return cfd
                    End If
                Next
        End Select

        Return Nothing
    End Function

    ''' <summary>
    ''' AmountPaidOnDisbursementsByDate gives each entry's remaining balance, so DisburseAmount
    ''' minus that balance is the amount paid. For example, 100 disbursed with a net credit of 30
    ''' leaves 70, and 100 - 70 = 30 is counted, for interest entries only.
    ''' </summary>
    Public Function TotalAmountPaidOn_Interest_DisbursementsByDate(ByVal pdate As Date) As Decimal
        Dim retval As Decimal = 0D
        Dim disbDict As Dictionary(Of Int32, Decimal) = AmountPaidOnDisbursementsByDate(pdate)
        For Each id As Int32 In disbDict.Keys
            If Me.Item(id).FeeDisbursementType = CourtConstants.FeeDisbursementTypes.Interest Then
                retval += (Me.Item(id).DisburseAmount - disbDict(id))
            End If
        Next
        disbDict.Clear()
        disbDict = Nothing
        Return retval
    End Function
    ''' <summary>
    ''' Same calculation as the interest total, but this counts every entry whose type is not
    ''' interest.
    ''' </summary>
    Public Function TotalAmountPaidOn_NonInterest_DisbursementsByDate(ByVal pdate As Date) As Decimal
        Dim retval As Decimal = 0D
        Dim disbDict As Dictionary(Of Int32, Decimal) = AmountPaidOnDisbursementsByDate(pdate)
        For Each id As Int32 In disbDict.Keys
            If Me.Item(id).FeeDisbursementType <> CourtConstants.FeeDisbursementTypes.Interest Then
                retval += (Me.Item(id).DisburseAmount - disbDict(id))
            End If
        Next
        disbDict.Clear()
        disbDict = Nothing
        Return retval
    End Function
    ''' <summary>
    ''' Returns, per CaseFeeDisbursementID, the DisburseAmount still unpaid as of pDate. Each entry
    ''' is seeded with its DisburseAmount, and every matching ledger row's credit minus debit is
    ''' subtracted from it, so an overpayment shows as a negative balance.
    ''' </summary>
    Public Function AmountPaidOnDisbursementsByDate(ByVal pDate As DateTime) As Dictionary(Of Int32, Decimal)
        'render version aware
        Dim retval As New Dictionary(Of Int32, Decimal) '  key is the fee disbursement ID and the amount is the amount currently paid 
        Dim cfdIDList As New Text.StringBuilder
        For Each cfd As cCaseFeeDisbursement In Me
            ' Add throws if two entries share a CaseFeeDisbursementID.
            retval.Add(cfd.CaseFeeDisbursementID, cfd.DisburseAmount)
            ' Builds the comma separated ID list that is formatted into the IN clause below.
            cfdIDList.AppendFormat("{0}{1}", IIf(cfdIDList.Length > 0, ",", ""), cfd.CaseFeeDisbursementID)
        Next
        ' With no entries there is nothing to query, so the empty dictionary is returned without
        ' touching the database.
        If cfdIDList.Length = 0 Then Return retval

        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  gl.CaseFeeDisbursementID")
        sql.AppendLine("  ,gl.CreditAmount - gl.DebitAmount as Amount")
        sql.AppendLine("FROM tblCaseFeeDisbursement cfd WITH (NOLOCK)")
        sql.AppendLine("  INNER JOIN tblGLDetail gl WITH (NOLOCK)")
        sql.AppendLine("    ON cfd.CaseFeeDisbursementID = gl.CaseFeeDisbursementID")
        sql.AppendLine("  INNER JOIN tblMasterGL mgl WITH (NOLOCK)")
        sql.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID")
        sql.AppendLine("  INNER JOIN tblMasterAccount ma WITH (NOLOCK)")
        sql.AppendLine("    ON mgl.MasterAccountID = ma.MasterAccountID")
        sql.AppendLine("WHERE")
        ' Only ledger rows whose master account type is E, L or R count toward the amount paid.
        sql.AppendLine("    ma.AccountType IN ('E','L','R')")
        sql.AppendLine("  AND")
        ' The parameter is set to pDate.Date, so this takes rows up to and including midnight at
        ' the start of the following day.
        sql.AppendLine("    gl.CashierDate <= DATEADD(day,1,@pDate)")
        sql.AppendLine("  AND")
        ' Rows dated before the disbursement was created are ignored; a null CreateDate falls back
        ' to 1/1/1900.
        sql.AppendLine("    gl.CashierDate > CONVERT(datetime,ISNULL(cfd.CreateDate,'1/1/1900'))")
        sql.AppendLine("  AND")
        sql.AppendLine("    cfd.CaseFeeDisbursementID IN ({0})")


        Dim dAmount As Decimal = 0
        Dim iID As Integer = 0
        ' String.Format fills the {0} placeholder with the ID list; only the date goes in as a
        ' real parameter.
        Dim sqlString As String = String.Format(sql.ToString, cfdIDList.ToString)
        Dim cmd As Common.DbCommand = _DB.GetCommand(sqlString)
        Dim dateParam As Common.DbParameter = cmd.CreateParameter
        dateParam.ParameterName = "@pDate"
        dateParam.DbType = DbType.DateTime
        dateParam.Value = pDate.Date
        cmd.Parameters.Add(dateParam)
        ' CloseConnection ties the connection to the reader, so closing the reader below also
        ' closes the connection.
        Dim dr As IDataReader = _DB.GetDataReader(cmd, CommandBehavior.CloseConnection)
        While dr.Read
            ' Rows without an ID are skipped and a null amount counts as 0.
            If Not IsDBNull(dr(0)) Then
                iID = dr.GetInt32(0)
                If IsDBNull(dr(1)) Then dAmount = 0D Else dAmount = dr.GetDecimal(1)
                If retval.ContainsKey(iID) Then
                    ' When several ledger rows exist for one disbursement, each one reduces its
                    ' balance in turn.
                    retval(iID) -= dAmount
                Else
                    retval.Add(iID, dAmount)
                End If
            End If
        End While
        If Not dr.IsClosed Then dr.Close()
        dr.Dispose()
        Return retval
    End Function
    ''' <summary>
    ''' Does nothing when the interest has no type or its type is set not to accrue. Otherwise the
    ''' interest type's disbursement mode chooses between one interest entry per existing
    ''' disbursement and one per configured interest type disbursement.
    ''' </summary>
    Public Sub AddInterestDisbursements(ByVal cfi As cCaseFeeInterest)
        'coded to be render version aware
        If cfi.InterestType Is Nothing _
                OrElse cfi.InterestType.DoNotAccrueInterest Then
            Exit Sub
        End If
        Dim cfd As cCaseFeeDisbursement = Nothing
        Dim cfid As cCaseFeeInterestDisbursement = Nothing
        Dim itd As cInterestTypeDisbursement = Nothing
        Select Case GlobalClass.InterestTypes(cfi.InterestTypeID).eInterestDisbursementType
            Case cCaseFee.eInterestDisbursementType.ExistingDisbursement
                'Disbursements and interest disbursemets have a one to one relationship with each other.
                Dim disbDistributions As SortedList(Of Int32, Decimal) = _
                    GetDisburseAmountPercentages()
                Dim _intdisbursements As New List(Of cCaseFeeDisbursement)
                Dim _intdisbursement As cCaseFeeDisbursement = Nothing
                ' New interest entries are held in a side list and appended only after the walk,
                ' so the loop sees just the original entries.
                For intRow As Int32 = 0 To Count - 1
                    cfd = Me.Items(intRow)
                    If cfd.FeeDisbursementType <> CourtConstants.FeeDisbursementTypes.Interest Then
                        _intdisbursement = CreateInterestDisbursement(cfd)
                        _intdisbursements.Add(_intdisbursement)
                        ' Links each new interest entry to the case fee interest with the source
                        ' entry's share.
                        cfi.AddDisbursement(_intdisbursement, disbDistributions(cfd.ID))
                    End If
                Next
                _intdisbursement = Nothing
                For Each newintdisbursement As cCaseFeeDisbursement In _intdisbursements
                    Me.Add(newintdisbursement)
                Next
            Case cCaseFee.eInterestDisbursementType.UserDetermined
                'User determined is a matrix where interest disbursements may be added to various
                'Interest Disbursements have a one to manyrelationship with Case Fee Interest
                For i As Int32 = 0 To GlobalClass.InterestTypes(cfi.InterestTypeID).InterestTypeDisbursements.Count - 1
                    itd = GlobalClass.InterestTypes(cfi.InterestTypeID).InterestTypeDisbursements.Items(i)
                    ' Skips interest type disbursements the interest already has, so calling this
                    ' again adds only the missing ones.
                    If cfi.CaseFeeInterestDisbursements.GetByInterestTypeDisbursementID(itd.ID) Is Nothing Then
                        cfd = AddInterestDisbursement(itd)
                        cfi.AddDisbursement(itd, cfd)
                    End If
                Next
        End Select

    End Sub
    ''' <summary>
    ''' Finds, through MemoryFeeID, the fee's FeeDisbursement tied to the interest type disbursement
    ''' and builds a saved interest entry from it; returns Nothing when the fee defines none.
    ''' </summary>
    Private Function AddInterestDisbursement(ByVal itd As cInterestTypeDisbursement) As cCaseFeeDisbursement
        'coded to be render version aware
        'This looks up the disbursement amount to be used as the starting point for the interest disbursement.
        Dim FeeDisb As cFeeDisbursement = GlobalClass.Fees(MemoryFeeID).FeeDisbursements.GetByInterestTypeDisbursementID(itd.ID)
        If FeeDisb Is Nothing Then Return Nothing
        Dim cfdDisb As cCaseFeeDisbursement = Me.CreateNew
        With cfdDisb
            ' Overwrites the CaseFeeID that CreateNew stamps with the parent's ID property;
            ' ParentCaseFee must be set or this line throws.
            .CaseFeeID = ParentCaseFee.ID
            .FeeDisbursementID = FeeDisb.FeeDisbursementID
            .MasterGLID = FeeDisb.MasterGLID
            .PaymentPriority = FeeDisb.PaymentPriority
            .DisbursementPriority = .PaymentPriority 'assign temperaty value
            .FeeDisbursementType = CInt16FromObj(CourtConstants.FeeDisbursementTypes.Interest)
            .FeeCalculationType = CInt16FromObj(CourtConstants.FeeCalculationTypes.Interest)
            .Save()
        End With
        Return cfdDisb
    End Function
    ''' <summary>
    ''' Builds and saves an interest entry that copies the case fee, fee disbursement and GL account
    ''' IDs of the given disbursement; it is not added to this collection here, and the caller does
    ''' that.
    ''' </summary>
    Private Function CreateInterestDisbursement(ByVal pcfd As cCaseFeeDisbursement) As cCaseFeeDisbursement
        'coded to be render version aware
        Dim retval As New cCaseFeeDisbursement(_DB_, GlobalClass)
        With retval
            'values to copy from the original disbursment to the interest disbursment
            .CaseFeeID = pcfd.CaseFeeID
            .FeeDisbursementID = pcfd.FeeDisbursementID
            .MasterGLID = pcfd.MasterGLID

            'For right now until the fee definition interfaces update,
            'we are using the Interest Disbursement's setting in the Fee Descriptions
            .PaymentPriority = GlobalClass.Fees(pcfd.MemoryFeeID).FeeDisbursements.InterestPaymentPriority
            .DisbursementPriority = .PaymentPriority 'assign temperaty value

            .FeeDisbursementType = CInt16FromObj(CourtConstants.FeeDisbursementTypes.Interest)
            .FeeCalculationType = CInt16FromObj(CourtConstants.FeeCalculationTypes.Interest)
            .Save()
        End With
        Return retval
    End Function
    ''' <summary>
    ''' Splits 1 among the non-interest entries in proportion to DisburseAmount, to four decimal
    ''' places, keyed by entry ID. Entries with a zero or negative amount get 0, yet their amounts
    ''' still count in the total.
    ''' </summary>
    Private Function GetDisburseAmountPercentages() As SortedList(Of Int32, Decimal)
        Dim retval As New SortedList(Of Int32, Decimal)
        Dim fivePlaceShares As New SortedList(Of Int32, Decimal)

        'Sum up this current amount outstanding...thats what we calculate percentages on
        Dim totalDisburseAmount As Decimal = 0D
        Dim tempCount As Int32 = Me.Count
        Dim positiveDisbursements As New List(Of cCaseFeeDisbursement)
        For Each cfd As cCaseFeeDisbursement In Me
            If cfd.FeeDisbursementType <> CourtConstants.FeeDisbursementTypes.Interest Then
                totalDisburseAmount += cfd.DisburseAmount
                If cfd.DisburseAmount > 0D Then
                    positiveDisbursements.Add(cfd)
                Else
                    retval.Add(cfd.ID, 0D)
                End If
            End If
        Next
        ' end sum up


        Dim percent As Decimal = 0D
        Dim i As Integer = 0
        Dim p As Decimal = 0
        Dim s As GenericSorter(Of cCaseFeeDisbursement) = New GenericSorter(Of cCaseFeeDisbursement)
        s.SortString = "DisburseAmount DESC"

        'sort the list 
        positiveDisbursements.Sort(s)
        For Each kvp As cCaseFeeDisbursement In positiveDisbursements
            i += 1
            ' Each entry but the last gets its share truncated to four places, and its five place
            ' share is kept for the correction below.
            If i < positiveDisbursements.Count Then
                percent = Divide(kvp.DisburseAmount, totalDisburseAmount, 5)
                fivePlaceShares.Add(kvp.ID, percent)
                percent = Divide(kvp.DisburseAmount, totalDisburseAmount, 4)
                retval.Add(kvp.ID, percent)
            Else
                Dim enums As IEnumerator = retval.GetEnumerator

                ' The last entry gets 1 minus the sum of all shares so far. If truncation left
                ' that remainder above the last entry's own share, earlier entries whose fifth
                ' digit is 5 or more are raised by 0.0001, in ID order, until the remainder equals
                ' that share. For amounts 7 and 4 (total 11), 7 gets 0.6363 with a five place
                ' share of 0.63636. The share for 4 is 0.3636 but the remainder is 0.3637, so 7 is
                ' raised to 0.6364 and 4 gets 0.3636.
                percent = Divide(kvp.DisburseAmount, totalDisburseAmount, 4)
                enums.Reset()
                While enums.MoveNext
                    p += (CType(enums.Current, KeyValuePair(Of Int32, Decimal))).Value
                End While
                If percent < (1 - p) Then
                    Dim fivePlaceShare As Decimal = 0D
                    Dim txt As String = String.Empty
                    For Each ky As Int32 In fivePlaceShares.Keys
                        fivePlaceShare = fivePlaceShares(ky)
                        txt = fivePlaceShare.ToString("###.00000")
                        If Convert.ToInt32(txt.Substring(txt.Length - 1)) >= 5 Then
                            retval(ky) += 0.0001D
                            p += 0.0001D
                        End If
                        If percent = (1D - p) Then
                            Exit For
                        End If
                    Next
                End If
                ' Taking the remainder makes the shares sum to exactly 1; with a single positive
                ' entry that entry gets 1.
                retval.Add(kvp.ID, 1D - p)
            End If
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Truncates numerator / divisor to the given number of decimal places: it rounds to one extra
    ''' place, formats with that many digits and drops the last character. For example, 7/11 with 4
    ''' places rounds to 0.63636, formats as .63636 and becomes 0.6363.
    ''' </summary>
    Private Function Divide(ByVal numerator As Decimal, ByVal divisor As Decimal, ByVal places As Int32) As Decimal
        Dim retval As Decimal = 0D
        Dim formatString As New System.Text.StringBuilder("###.")

        For i As Int32 = 1 To places + 1
            formatString.Append("0")
        Next


        retval = Decimal.Round(numerator / divisor, places + 1, MidpointRounding.AwayFromZero)
        Dim x As String = retval.ToString(formatString.ToString)

        retval = Convert.ToDecimal(x.Substring(0, x.Length - 1))
        Return retval
    End Function
    ''' <summary>
    ''' Adds amount to an entry's DisburseAmount, keeps CalculatedAmount equal to it and saves; an
    ''' ID not in the collection is ignored.
    ''' </summary>
    Public Sub UpdateInterestDisbursement(ByVal pcasefeedisbID As Int32, ByVal amount As Decimal)
        If MyBase.Contains(pcasefeedisbID) Then
            With MyBase.Item(pcasefeedisbID)
                .DisburseAmount += amount
                .CalculatedAmount = .DisburseAmount
                .Save()
            End With

        End If
    End Sub
    'overrode these functions specifically for the case of disbursements
    'since the setable parent is always that disbursements parent
    Public Overrides Function CreateNew() As cCaseFeeDisbursement
        ' When a parent case fee is set, the new entry is stamped with its CaseFeeID; otherwise
        ' the base result is returned as is.
        If Me.ParentCaseFee IsNot Nothing Then
            Dim cfd As cCaseFeeDisbursement = MyBase.CreateNew
            cfd.CaseFeeID = Me.ParentCaseFee.CaseFeeID
            Return cfd
        End If
        Return MyBase.CreateNew
    End Function
    Public Overrides Function CreateNewNoAdd() As cCaseFeeDisbursement
        ' Applies the same parent stamping as CreateNew, for the NoAdd variant.
        If Me.ParentCaseFee IsNot Nothing Then
            Dim cfd As cCaseFeeDisbursement = MyBase.CreateNewNoAdd
            cfd.CaseFeeID = Me.ParentCaseFee.CaseFeeID
            Return cfd
        End If
        Return MyBase.CreateNewNoAdd
    End Function
End Class
