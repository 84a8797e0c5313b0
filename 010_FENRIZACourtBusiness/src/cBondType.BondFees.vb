' Adds lookups to the bond type row that pick, for a given case bond, the fee, check account or
' payment type configured for one bond action. Each lookup first turns a description such as
' "PostFeeID" into a record-type code through the global lookup table. It then walks BondTypeFees
' in order and returns the first row of that record type whose conditionals pass, mapping its
' SourceTableID into a global collection. The parser used by those conditional checks is created
' on demand, and each lookup's Finally disposes and clears it. Failures are rethrown with the bond
' number, or the bond type code, in front of the original message.
Imports System.ComponentModel
Imports System.text
Imports System.Collections.ObjectModel
Imports System.Linq
Imports ElvaRo
Imports FENRIZA.SharedRemoting

''' <summary>
''' (tblBondType table has no MS_Description Extended Property) - Individual Row Class for the tblBondType Table
''' </summary>
''' <remarks></remarks>
<Description("(tblBondType table has no MS_Description Extended Property) - Individual Row Class for the tblBondType Table")> _
Public Class cBondType
    Inherits cBaseBondType
    ''' <summary>
    ''' Backing store for Parser. It is Nothing until first use and is reset to Nothing each time a
    ''' lookup or Dispose releases it.
    ''' </summary>
    Private _Parser As FENRIZAParser = Nothing

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    ''' <summary>
    ''' The True argument makes any call to this constructor a compile-time error, so only the
    ''' parameterized constructor can be used.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        ' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    Private Property Parser() As ElvaRo.FENRIZAParser
        Get
            ' Creates a parser on demand, so the first conditional check after a lookup's Finally
            ' has disposed the previous one gets a new instance.
            If _Parser Is Nothing Then
                _Parser = New ElvaRo.FENRIZAParser(False, False)
            End If
            Return _Parser
        End Get
        Set(ByVal value As ElvaRo.FENRIZAParser)
            _Parser = value
        End Set
    End Property

#Region "    BondType Extensions"
    ''' <summary>Gets whether the current bond type is defaults out of case.</summary>
    Public ReadOnly Property DefaultOutOfCase() As Boolean
        Get
            ' True when any fee row has the DefaultOutOfCase record type. Conditionals are not
            ' evaluated here, unlike DefaultInCase, and an empty BondTypeFees gives False.
            Dim DefaultForCaseRecordType As Int16 = BondTypeRecordTypeInt16("DefaultOutOfCase")
            For Each F As cBondTypeFee In BondTypeFees
                If F.RecordType = DefaultForCaseRecordType Then
                    Return True
                End If
            Next F
            Return False
        End Get
    End Property

    ''' <summary>Gets whether the current bond type is defaults in case.</summary>
    Default Public ReadOnly Property DefaultInCase(pcase As cCase) As Boolean
        Get
            ' As the default property, bondType(someCase) reads this value. A row counts only if
            ' it has the DefaultInCase record type and its conditionals pass against this bond
            ' type and the case. The parser is not disposed here; it stays until the next lookup
            ' or Dispose releases it.
            Dim DefaultForCaseRecordType As Int16 = BondTypeRecordTypeInt16("DefaultInCase")
            For Each F As cBondTypeFee In BondTypeFees
                If F.RecordType = DefaultForCaseRecordType AndAlso F.CheckConditionals(Me, pcase, Parser) Then
                    Return True
                End If
            Next F
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The first matching row wins, so the order of BondTypeFees decides which fee applies when
    ''' several PostFee rows would pass. Example: rows [HoldFee, PostFee with a false condition,
    ''' PostFee with a true condition and SourceTableID 12] return GlobalClass.Fees(12). If no row
    ''' passes, the result is Nothing.
    ''' </summary>
    Public Function PostFee(pCB As cCaseBond) As cFee
        Try
            Dim PostFeeRecordType As Int16 = BondTypeRecordTypeInt16("PostFeeID")
            For i = 0 To BondTypeFees.Count - 1
                ' pCB.ParentCase is read only after the record type matches, because AndAlso stops
                ' early. A Nothing pCB therefore fails only when a PostFee row exists, and that
                ' exception is handled by the Catch below.
                If BondTypeFees.Items(i).RecordType = PostFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.Fees(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            ' The bond number is used when a bond was passed; otherwise only the bond type code
            ' can identify the failure.
            If pCB IsNot Nothing Then
                ' The new exception copies innerEx's message and takes innerEx
                ' as its inner exception.
                ex = New Exception("Failed to get Post Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Post Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            ' The parser is released whether the lookup returned, found nothing or threw, so the
            ' next lookup builds a fresh one.
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same first-match scan as PostFee, using the HoldFeeID record type and resolving into
    ''' GlobalClass.Fees.
    ''' </summary>
    Public Function HoldFee(pCB As cCaseBond) As cFee
        Try
            Dim HoldFeeRecordType As Int16 = BondTypeRecordTypeInt16("HoldFeeID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = HoldFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.Fees(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Hold Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Hold Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same first-match scan as PostFee, using the ForfeitFeeID record type.
    ''' </summary>
    Public Function ForfeitFee(pCB As cCaseBond) As cFee
        Try
            Dim ForfeitFeeRecordType As Int16 = BondTypeRecordTypeInt16("ForfeitFeeID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = ForfeitFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.Fees(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Forfeit Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Forfeit Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same first-match scan as PostFee, using the RealizationFeeID record type.
    ''' </summary>
    Public Function RealizationFee(pCB As cCaseBond) As cFee
        Try
            Dim RealizationFeeRecordType As Int16 = BondTypeRecordTypeInt16("RealizationFeeID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = RealizationFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.Fees(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Realization Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Realization Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same first-match scan as PostFee, using the CheckFeeID record type.
    ''' </summary>
    Public Function CheckFee(pCB As cCaseBond) As cFee
        Try
            Dim CheckFeeRecordType As Int16 = BondTypeRecordTypeInt16("CheckFeeID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = CheckFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.Fees(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Check Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Check Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the CheckAccountID record type and maps SourceTableID into GlobalClass.CheckAccounts
    ''' instead of Fees. Its error messages use the "Check Fee" wording.
    ''' </summary>
    Public Function CheckAccount(pCB As cCaseBond) As cCheckAccount
        Try
            Dim CheckFeeRecordType As Int16 = BondTypeRecordTypeInt16("CheckAccountID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = CheckFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.CheckAccounts(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Check Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Check Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the PaymentTypeID record type and maps SourceTableID into GlobalClass.PaymentTypes. Its
    ''' error messages also say "Check Fee".
    ''' </summary>
    Public Function PaymentType(pCB As cCaseBond) As cPaymentType
        Try
            Dim CheckFeeRecordType As Int16 = BondTypeRecordTypeInt16("PaymentTypeID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = CheckFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.PaymentTypes(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Check Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Check Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Uses the ReclaimFeeID record type and resolves into GlobalClass.Fees. Its error messages say
    ''' "Check Fee".
    ''' </summary>
    Public Function ReclaimFee(pCB As cCaseBond) As cFee
        Try
            Dim ReclaimFeeRecordType As Int16 = BondTypeRecordTypeInt16("ReclaimFeeID")
            For i = 0 To BondTypeFees.Count - 1
                If BondTypeFees.Items(i).RecordType = ReclaimFeeRecordType AndAlso BondTypeFees.Items(i).CheckConditionals(pCB, pCB.ParentCase, Parser) Then
                    Return GlobalClass.Fees(BondTypeFees.Items(i).SourceTableID)
                End If
            Next
            Return Nothing
        Catch innerEx As Exception
            Dim ex As Exception
            If pCB IsNot Nothing Then
                ex = New Exception("Failed to get Check Fee for bondnumber = " & pCB.BondNumber & ".  " & innerEx.Message, innerEx)
            Else
                ex = New Exception("Failed to get Check Fee for bondtype = " & BondTypeCode & " (passed bond was nothing).  " & innerEx.Message, innerEx)
            End If
            Throw ex
        Finally
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

    ''' <summary>Lookup a bond type record type # (PostFeeID, HoldFeeID, ForfeitFeeID) using the string description of its lookup item.</summary>
    Public Function BondTypeRecordTypeInt16(pBondTypeRecordTypeDescription As String) As Int16
        ' Linear scan of the global lookups. The group must equal "BondTypeRecordType" exactly,
        ' while the description is compared ignoring case, so "postfeeid" matches "PostFeeID".
        Try
            For i = 0 To GlobalClass.Lookups.Count - 1
                If GlobalClass.Lookups.Items(i).LookupGroup = "BondTypeRecordType" AndAlso _
                    String.Compare(GlobalClass.Lookups.Items(i).Description, pBondTypeRecordTypeDescription, True) = 0 Then
                    Return CInt16FromObj(GlobalClass.Lookups.Items(i).Code) 'call .code without the val so that if it's not a number it will auto-throw an error
                End If
            Next
            'Didn't find it
            Throw New Exception(String.Format("Failed to find a bondtyperecordtype in tblLookup for description = {0}", pBondTypeRecordTypeDescription))
        Catch ex As Exception
            ' Wraps the not-found exception thrown above and any conversion failure of Code. For a
            ' missing description, the message therefore carries the description twice.
            Throw New Exception(String.Format("Failed to find a bondtyperecordtype in tblLookup for description = {0}  {1}", pBondTypeRecordTypeDescription, ex.Message), ex)
        Finally
            ' Every fee lookup calls this method before its loop, so any parser left over from
            ' DefaultInCase is released before the loop creates a new one.
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Lists and bound controls display the bond type code.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return BondTypeCode
    End Function

    ''' <summary>
    ''' Releases the parser before base disposal and clears the field even when it was already
    ''' Nothing.
    ''' </summary>
    Public Overrides Sub Dispose()
        If _Parser IsNot Nothing Then
            _Parser.Dispose()
        End If
        _Parser = Nothing
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the statuses for the given court type. If none exist, it falls back to the rows with
    ''' CourtTypeID 0, and if there are none of those, it returns an empty collection. Example:
    ''' court type 5 with no rows recurses with 0; recursion stops there because 0 returns directly.
    ''' </summary>
    Public ReadOnly Property BondTypeBondStatusesByCourtTypeID(pcourtTypeID As Integer) As cBondTypeBondStatuses
        Get
            Dim BondTypeBondStatusList As cBondTypeBondStatuses = Nothing
            If BondTypeBondStatuses.ExistsItemWithCourtTypeID(pcourtTypeID) Then
                'If there are multiple bond type bond status combos (from tblBondType) for that bond type, then reduce it to the list specific to that case (given its CourtTypeID) 
                'Load One with just the bond status that applies to this courttype case
                BondTypeBondStatusList = New cBondTypeBondStatuses(_DB_, GlobalClass)

                For Each pBondTypeBondStatus As cBondTypeBondStatus In BondTypeBondStatuses
                    If pBondTypeBondStatus.CourtTypeID = pcourtTypeID Then
                        BondTypeBondStatusList.Add(pBondTypeBondStatus)
                        ' This is set after Add, so each item in the filtered list ends with its
                        ' parent set to the full BondTypeBondStatuses collection.
                        pBondTypeBondStatus.ParentCollection = BondTypeBondStatuses
                    End If
                Next pBondTypeBondStatus
            Else
                'If this particular bondtype isn't tied to a case type contained in this collection (i.e. it's a money order, currency, etc).  Load the base one
                If pcourtTypeID = 0 Then Return New cBondTypeBondStatuses(_DB_, GlobalClass)
                ' Recurses once with 0. The branch above keeps the recursion from going further.
                Return BondTypeBondStatusesByCourtTypeID(0)
            End If
            Return BondTypeBondStatusList
        End Get
    End Property

End Class
