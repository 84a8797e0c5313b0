' Bundles one case financial master record, one fee and one disbursement so a pro-rata payment can
' be worked out against them. Read-only properties read amounts from those three objects and floor
' them at zero. Writable properties (MaxPerCase, MaxPerFee, AmountToPayThisTime,
' WeightedAmountToPay, AmountApplied) hold working values that callers set. Case-level limits are
' recomputed from the master record on every read, and fall back to the fee-level limit when the
' case ID is not positive. Disposing only drops the three references.
Imports FENRIZA.Utilities
Imports FENRIZA.Core
Imports FENRIZA.Core.Extensions
Imports System.Runtime.CompilerServices

Imports VELRANEX.Fee
Imports VELRANEX.Case
Imports VELRANEX.Common
Imports VELRANEX.Forms
Imports VELRANEX.ViolationTable
Imports VELRANEX.Print
Imports VELRANEX.Calendar
Imports VELRANEX.Interfaces
Imports System.Web.Mail
Imports CourtFunctions
Imports CRM.Framework.WebService
Imports FENRIZA.Court.DAL


Public Class ProRataItem
    Implements IDisposable
#Region "Private Vars"
    Private _cmf As cCaseMasterFinancial = Nothing
    Private _fee As cFeeThumbnail = Nothing
    Private _disb As cFeeDisbursementThumbnail = Nothing
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The references are stored as given, and most getters below dereference them, so callers must
    ''' pass non-null objects.
    ''' </summary>
    Public Sub New(pcmf As cCaseMasterFinancial, pfee As cFeeThumbnail, pdisb As cFeeDisbursementThumbnail)
        _cmf = pcmf
        _fee = pfee
        _disb = pdisb
    End Sub
#End Region

    ''' <summary>
    ''' Master Record
    ''' </summary>
    Public ReadOnly Property CMF As cCaseMasterFinancial
        Get
            Return _cmf
        End Get
    End Property

    Public ReadOnly Property Fee As cFeeThumbnail
        Get
            Return _fee
        End Get
    End Property

    Public ReadOnly Property Disb As cFeeDisbursementThumbnail
        Get
            Return _disb
        End Get
    End Property

    Public ReadOnly Property MaxCanPay() As Decimal
        Get
            ' Zero or any positive MaxPerCase is returned as is, for example 25 returns 25, while
            ' a negative value such as -1 throws.
            If Me.MaxPerCase >= 0 Then
                Return System.Math.Max(Me.MaxPerCase, 0)
            Else
                Throw New System.Exception("Max Not Set...this disbursement cannot be payed")
            End If
        End Get
    End Property

    ''' <summary>
    ''' THis is a pointer to how much the user said he wanted to pay
    ''' </summary>
    Public Property MaxPerCase As Decimal = 0

    Public Property MaxPerFee As Decimal = 0

    Public ReadOnly Property MaxCanPayOnCaseRightNow() As Decimal
        Get
            If CMF.CaseID > 0 Then
                ' The master record is asked to recompute its limit before the flags are read, so
                ' each read of this property changes state on CMF.
                CMF.SetMaxAmountCanPayOnCaseRightNow()
                If CMF.UserSetMaxAmount OrElse CMF.PpSetMaxAmount Then
                    ' When either max flag is set, the result is the limit minus payments already
                    ' counted, floored at zero. A limit of 100 with 30 paid gives 70, and with 120
                    ' paid gives 0.
                    Return Math.Max(CMF.MaxAmountCanPayOnCaseRightNow - CMF.TotalPaymentsRightNow(), 0)
                Else
                    Return Math.Max(CMF.TotalOutstandingRightNow(), 0)
                End If

            Else
                Return MaxCanPayOnFeeRightNow
            End If
        End Get
    End Property

    Public ReadOnly Property MaxCanPayOnFeeRightNow() As Decimal
        Get
            If CMF.CaseID > 0 Then
                ' The result is the smaller of the allocation and the outstanding amount, with a
                ' negative outstanding treated as zero. An allocation of 50 with 80 outstanding
                ' gives 50.
                Return Math.Max(Math.Min(Fee.AllocationAmount, Math.Max(0, Fee.AmountOutstandingRightNow)), 0)
            Else
                Return Math.Max(Fee.Balance, 0) 'for adds
            End If
        End Get
    End Property

    ''' <summary>
    ''' Does the user want us to keep track of who he wants to get
    ''' </summary>
    Public Property AmountToPayThisTime As Decimal = 0

    Public ReadOnly Property TotalDisburseAmount As Decimal
        Get
            Return System.Math.Max(Disb.TotalAmount, 0)
        End Get
    End Property

    Public ReadOnly Property AmountOutstanding As Decimal
        Get
            Return Math.Max(Disb.AmountOutstanding, 0)
        End Get
    End Property

    'The difference is the CFDAmountPaid has already been applied!!!
    Public ReadOnly Property PercentagePaidDisb As Decimal
        Get
            Dim amtPaid As Decimal = 0
            Dim percPaid As Decimal = 0
            percPaid = 0
            If Disb.TotalAmount > 0 Then
                ' The result is a fraction, not a percent, and it counts what is already recorded
                ' as paid plus AmountApplied in this pass. A total of 200 with 50 paid and 30
                ' applied gives 0.4. It can go above 1.
                percPaid = Math.Max(Disb.CFDAmountPaid + Me.AmountApplied, 0) / Disb.TotalAmount
            Else
                ' A zero or negative total counts as fully paid.
                percPaid = 1
            End If

            Return percPaid
        End Get
    End Property

    Public ReadOnly Property AmountOutstandingRightNow As Decimal
        Get
            Return Math.Max(Disb.AmountOutstanding, 0)
        End Get
    End Property

    Public ReadOnly Property CaseID As Integer
        Get
            Return CMF.CaseID
        End Get
    End Property

    Public ReadOnly Property CaseFeeID As Integer
        Get
            Return Fee.CaseFeeID
        End Get
    End Property
    Public Property WeightedAmountToPay As Decimal = 0
    Public Function AmountOwed() As Decimal
        Return Math.Max(Disb.AmountOutstanding, 0)
    End Function

    Public Property AmountApplied As Decimal = 0

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
            ' References are cleared only on the first call; later calls just set the flag again.
            _cmf = Nothing
            _fee = Nothing
            _disb = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(Disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class
