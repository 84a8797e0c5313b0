' Represents one fee charged on a court case and keeps its money fields, its per-account
' disbursement rows, its waives and interest, and its links to charges, restitution and payment
' plans consistent. Setting FeeID builds disbursement rows from the fee definition through
' CreateDisbursements, and Recalculate runs cFeeCalc to fill their amounts. SetTotalFee then sums
' those rows back into TotalFee, and SetAmountOutstanding derives the balance from it. Setters
' such as BaseFineAmount, TotalFee, CaseChargeID and DueDate push changes out to the case charge,
' compliances and interest. Flags such as SuppressDirty, mbUpdatingTotalFee, recalculating,
' AddingInterest and CreatingDisbursementsForStatuteChange stop these cascades from re-entering
' one another, and child-event handlers keep the waived and interest totals in step with their
' records.
Imports System.Text
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared.Dapper
Imports CourtFunctions
Imports FENRIZA.eRecord

''' <summary>
''' Case fee object built on cBaseCaseFee, which holds the stored fields; this layer adds the
''' business rules. Through IDisbursementClass it exposes its disbursement rows to code that works
''' on any disbursement owner.
''' </summary>
Public Class cCaseFee
  Inherits cBaseCaseFee
  Implements IDisbursementClass


#Region "Constructors"

  ''' <summary>
  ''' Preferred constructor: the database and global context are handed to the base class, which the
  ''' lookups in this class (GlobalClass.Fees, CourtTypes, OpenGlobalCase) depend on.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)   'Calls the inherited New(_DB_,_GlobalClass), the one which uses params


  End Sub

  ''' <summary>
  ''' The Obsolete attribute with error set to True makes any direct call to this constructor a
  ''' compile error, so it can only be reached indirectly, for example through reflection or a
  ''' serializer.
  ''' </summary>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
  Public Sub New()
    MyBase.New()   'Calls the inherited New()
  End Sub

#End Region

#Region "Events"

  ''' <summary>
  ''' Raised by most setters and operations that change money or linkage, but only when
  ''' SuppressDirty is off, so bulk loads stay silent.
  ''' </summary>
  Public Event CaseFeeChanged()
  ''' <summary>
  ''' This event is Shared, so every subscriber hears it for every cCaseFee instance; the instance
  ''' that finished changing is passed as the argument.
  ''' </summary>
  Public Shared Event CaseFeeDoneChanging(ByVal pCaseFee As cCaseFee)

#End Region

#Region "Enums"

  ''' <summary>
  ''' FromTotalFee is set only while CalculateFineAmount is working the fine back out of a typed-in
  ''' total. Normal is restored in its Finally block.
  ''' </summary>
  Public Enum CalculationMode
    Normal = 0
    FromTotalFee = 1
  End Enum

  Public Enum eInterestType
    None = 0
    Simple = 1
    Compound = 2
  End Enum

  Public Enum ePercentageRateType
    FixedUseTable = 0
    VariableUseTable = 1
    Fixed = 2
  End Enum

  Public Enum eInterestDisbursementType
    UserDetermined = 0
    ExistingDisbursement = 1
  End Enum
#End Region

#Region "Private Variables"

  ''' <summary>
  ''' Cache of the global fee definition for _FeeID. The Fee getter reloads it whenever its FeeID no
  ''' longer matches _FeeID.
  ''' </summary>
  Private _Fee As cFee = Nothing    'We selected in LoadFee
  Private _CaseFeeAdded As Boolean = False
  ''' <summary>
  ''' Re-entry guard. SetTotalFee sets it while writing TotalFee, so the TotalFee setter skips
  ''' CalculateFineAmount and Recalculate and does not loop back into itself.
  ''' </summary>
  Private mbUpdatingTotalFee As Boolean = False
  ''' <summary>
  ''' Declared WithEvents so HandleRestitutionDetailChanged can follow the detail object currently
  ''' cached here. Events from a detail stop reaching this class once the field is replaced.
  ''' </summary>
  Private WithEvents _Restitution As cRestitution = Nothing
  Private WithEvents _RestitutionDetail As cRestitutionDetail = Nothing
  ''' <summary>
  ''' Snapshot for IDisbursementClass.Disbursements. It is filled on first access and never rebuilt
  ''' in this class.
  ''' </summary>
  Private _Disbursements As System.Collections.ObjectModel.Collection(Of IDisbursement) = Nothing
  ''' <summary>
  ''' Working balance for a payment being previewed. The TempAmountPaid setter keeps it equal to
  ''' AmountOutstanding minus the temporary amount paid.
  ''' </summary>
  Private _TempAmountOutstanding As Decimal = Nothing
  Private _TempAmountPaid As Decimal = Nothing
  Private _CalcMode As CalculationMode = CalculationMode.Normal

#End Region

#Region "Public/Friend Variables"
  ''' <summary>
  ''' Holds the remainder found by the last CalculateFineAmount call: TotalFee minus the non-fine
  ''' disbursements.
  ''' </summary>
  Public LeftOver As Decimal = 0D
  Public CreateDisbursementRecords As Boolean = True


  Private _RecalculateInterest As Boolean = False

#End Region

#Region "Public Properties"
  ''' <summary>
  ''' Mirrors a restitution amount edit into this fee's base fine, but only when the sender is the
  ''' detail this fee points to. The property name is compared without regard to case.
  ''' </summary>
  Private Sub HandleRestitutionDetailChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles _RestitutionDetail.PropertyChanged

    Dim rest_det As cRestitutionDetail = CType(sender, cRestitutionDetail)

    If rest_det.RestitutionDetailID = Me.RestitutionDetailID Then

      If String.Compare(e.PropertyName, "RestitutionAmount", True) = 0 Then
        Me.BaseFineAmount = rest_det.RestitutionAmount
      End If
    End If
  End Sub

  Private _ParentCase As cCase = Nothing
  ''' <summary>
  ''' Resolution order: first the owning collection's parent item when it is a cCase, returned
  ''' without caching; then a global case opened by CaseID and cached in _ParentCase. The result is
  ''' Nothing when neither exists or CaseID is not positive.
  ''' </summary>
  Public ReadOnly Property ParentCase As cCase
    Get

      'See if there is one in the parent collection ref if so use it
      If _ParentCase Is Nothing Then
        If Me.ParentCollection IsNot Nothing AndAlso Me.ParentCollection.ParentItem IsNot Nothing Then
          If TypeOf Me.ParentCollection.ParentItem Is cCase Then
            Return CType(ParentCollection.ParentItem, cCase)
          End If
        End If
      End If

      If _ParentCase Is Nothing AndAlso Me.CaseID > 0 Then
        _ParentCase = GlobalClass.OpenGlobalCase(Me.CaseID)
      End If

      Return _ParentCase

    End Get
  End Property

#End Region

  Public ReadOnly Property CalcMode As CalculationMode
    Get
      Return _CalcMode
    End Get
  End Property


#Region "Properties"

  ''' <summary>
  ''' Items the fee amount is based on. CreateDisbursements copies each one into every new
  ''' disbursement, and Recalculate hands the list to cFeeCalc.
  ''' </summary>
  Private _feeBasedOnItems As New List(Of FENRIZABaseClassItem)
  Public ReadOnly Property FeeBasedOnItems() As List(Of FENRIZABaseClassItem)
    Get
      Return _feeBasedOnItems


    End Get
  End Property

  ''' <summary>
  ''' True only while Recalculate copies calculated amounts into the rows. It makes SetTotalFee exit
  ''' early, so the total is summed once at the end rather than after each row.
  ''' </summary>
  Private recalculating As Boolean = False

  Public _previewWaiveSelected As Boolean = False
  ''' <summary>
  ''' The three PreviewWaive properties hold screen state for a waive being planned. Each raises
  ''' PropertyChanged so bound views refresh; none of them writes waive records.
  ''' </summary>
  Public Property PreviewWaiveSelected() As Boolean
    Get
      Return _previewWaiveSelected
    End Get
    Set(value As Boolean)
      _previewWaiveSelected = value
      RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("PreviewWaiveSelected"))

    End Set
  End Property

  Public _previewWaiveOrder As Integer = 0
  Public Property PreviewWaiveOrder() As Integer
    Get
      Return _previewWaiveOrder
    End Get
    Set(value As Integer)
      _previewWaiveOrder = value
      RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("PreviewWaiveOrder"))
    End Set
  End Property

  Public _previewWaiveAmount As Decimal = Nothing
  Public Property PreviewWaiveAmount() As Decimal
    Get
      Return _previewWaiveAmount
    End Get
    Set(value As Decimal)
      _previewWaiveAmount = value
      RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("PreviewWaiveAmount"))
    End Set
  End Property

  ''' <summary>
  ''' Label is the parent case number followed by the fee's short description. When the fee has no
  ''' parent case only the description remains, because Trim removes the separating spaces.
  ''' </summary>
  Public ReadOnly Property ReleaseBondDescriptionText As String
    Get
      Dim strDisplay As String = ""
      If Me.ParentCaseFees IsNot Nothing AndAlso Me.ParentCaseFees.ParentCase IsNot Nothing Then
        strDisplay = Me.ParentCaseFees.ParentCase.CaseNumber
      End If
      Return String.Format("{0}  {1}", strDisplay, Me.Fee.FeeShortDescription).Trim()
    End Get
  End Property

#End Region

#Region "Properties - Misc"

  ''' <summary>
  ''' Balance that counts toward collection. It is zero until the fee is assessed. For the court
  ''' type's restitution fee it uses the restitution balance instead of the ordinary one. Example:
  ''' an assessed restitution fee with RestitutionAmountOutstanding 40 and AmountOutstanding 55
  ''' returns 40.
  ''' </summary>
  Public ReadOnly Property EffectiveAmountOutstanding() As Decimal
    Get
      If Me.Assessed Then
        If Me.ParentCaseFees IsNot Nothing AndAlso Me.ParentCaseFees.ParentCase IsNot Nothing Then
          If Me.FeeID = GlobalClass.CourtTypes(ParentCaseFees.ParentCase.CourtTypeID).RestitutionFeeID Then
            Return Me.RestitutionAmountOutstanding
          Else
            Return Me.AmountOutstanding
          End If
        Else
          Return Me.AmountOutstanding
        End If
      Else
        Return 0D
      End If
    End Get
  End Property

  Public Property RecalculateInterest() As Boolean
    Get
      Return _RecalculateInterest
    End Get
    Set(ByVal value As Boolean)
      _RecalculateInterest = value
    End Set
  End Property

  ''' <summary>
  ''' Sums AmountOutstanding over disbursement rows of one type, or, with exclude set, over every
  ''' row of a different type. Example: rows of types A 10, B 5 and A 3, queried for A, give 13;
  ''' with exclude they give 5.
  ''' </summary>
  Public Function FeeAmountOutstandingByDisbursementType(ByVal disbursementType As CourtConstants.FeeDisbursementTypes, Optional ByVal exclude As Boolean = False) As Decimal
    Dim amountOutstanding As Decimal = 0
    For Each cfd As cCaseFeeDisbursement In Me.CaseFeeDisbursements
      If exclude Then
        If cfd.FeeDisbursementType <> disbursementType Then
          amountOutstanding = amountOutstanding + cfd.AmountOutstanding
        End If
      Else
        If cfd.FeeDisbursementType = disbursementType Then
          amountOutstanding = amountOutstanding + cfd.AmountOutstanding
        End If
      End If
    Next
    Return amountOutstanding
  End Function


  ''' <summary>
  ''' Accrued interest not yet paid. Example: accrued 12.50 and paid 4.00 give 8.50.
  ''' </summary>
  Public ReadOnly Property OutstandingInterest() As Decimal
    Get
      Return Me.InterestAccrued - Me.InterestPaid
    End Get
  End Property

  ''' <summary>
  ''' Converts the stored short InterestType to the enum by parsing its text, so a stored 2 becomes
  ''' Compound. A value with no enum member parses to an undefined enum value rather than failing.
  ''' </summary>
  Public Property enumInterestType() As eInterestType
    Get
      Return CType([Enum].Parse(GetType(eInterestType), Me.InterestType.ToString), eInterestType)
    End Get
    Set(ByVal value As eInterestType)
      Me.InterestType = CShort(value)
    End Set
  End Property

  Public ReadOnly Property HasActiveCaseFeeWaives() As Boolean
    Get
      Return Me.ActiveCaseFeeWaives IsNot Nothing AndAlso Me.ActiveCaseFeeWaives.Count > 0
    End Get
  End Property

  ''' <summary>
  ''' Active waives are those never undone: no unwaive party and no unwaive date. The result is
  ''' Nothing, not an empty list, when the fee has no waives at all, so callers should use
  ''' HasActiveCaseFeeWaives.
  ''' </summary>
  Public ReadOnly Property ActiveCaseFeeWaives() As List(Of cCaseFeeWaive)
    Get
      Dim casefeewaives As List(Of cCaseFeeWaive) = Nothing
      If Me.CaseFeeWaives IsNot Nothing AndAlso Me.CaseFeeWaives.Count(False) > 0 Then
        casefeewaives = (From x In Me.CaseFeeWaives Where x.UnWaiveByPartyID <= 0 AndAlso x.UnWaiveDate = Nothing).ToList()
      End If
      Return casefeewaives
    End Get
  End Property

  ''' <summary>
  ''' Read from the current phase statute of the charge this fee is tied to. It is False when the
  ''' fee has no charge, the charge is not on the parent case, or no current statute exists.
  ''' </summary>
  Public ReadOnly Property AllowSchool() As Boolean
    Get
      If Me.CaseChargeID > 0 Then
        If Me.ParentCaseFees IsNot Nothing AndAlso Me.ParentCaseFees.ParentCase IsNot Nothing Then
          If Me.ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
            If Me.ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).CurrentPhaseStatute IsNot Nothing Then
              Return Me.ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).CurrentPhaseStatute.AllowSchool
            End If
          End If
        End If
      End If
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Same lookup path as AllowSchool. It yields 0 whenever the charge or statute cannot be reached.
  ''' </summary>
  Public ReadOnly Property SchoolFineDiscount() As Decimal
    Get
      If Me.CaseChargeID > 0 Then
        If Me.ParentCaseFees IsNot Nothing AndAlso Me.ParentCaseFees.ParentCase IsNot Nothing Then
          If Me.ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
            If Me.ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).CurrentPhaseStatute IsNot Nothing Then
              Return Me.ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).CurrentPhaseStatute.SchoolFineDiscount
            End If
          End If
        End If
      End If
      Return 0D
    End Get
  End Property


  ''' <summary>
  ''' Gives the fee's 1-based position in its parent collection plus its description, for example
  ''' "3. Court Costs" for the third item.
  ''' </summary>
  Public ReadOnly Property SummaryText() As String
    Get
      If Me.ParentCaseFees Is Nothing Then Return String.Empty
      Return String.Format("{0}. {1}", (Me.ParentCaseFees.IndexOf(Me) + 1).ToString, Me.Fee.FeeShortDescription)
    End Get
  End Property

  Public ReadOnly Property TempAmountOutstanding() As Decimal
    Get
      Return _TempAmountOutstanding
    End Get
  End Property
  ''' <summary>
  ''' Setting the temporary paid amount also recomputes the temporary balance. Example:
  ''' AmountOutstanding 100 with TempAmountPaid 40 gives TempAmountOutstanding 60.
  ''' </summary>
  Public Property TempAmountPaid() As Decimal
    Get
      Return _TempAmountPaid
    End Get
    Set(ByVal value As Decimal)
      _TempAmountPaid = value
      _TempAmountOutstanding = Me.AmountOutstanding - _TempAmountPaid
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Built once from CaseFeeDisbursements on first use and then returned as is. Rows added or
  ''' deleted afterwards do not show up in this collection.
  ''' </summary>
  Public ReadOnly Property Disbursements() As System.Collections.ObjectModel.Collection(Of IDisbursement) Implements IDisbursementClass.Disbursements
    Get
      If Me._Disbursements Is Nothing Then
        Me._Disbursements = New System.Collections.ObjectModel.Collection(Of IDisbursement)
        For Each cfd As cCaseFeeDisbursement In Me.CaseFeeDisbursements
          Me._Disbursements.Add(cfd)
        Next
      End If
      Return Me._Disbursements
    End Get
  End Property

  ''' <summary>
  ''' The getter first borrows the restitution object already loaded on the linked case charge, so
  ''' both share one instance. If none is found it loads one by RestitutionID. The setter keeps
  ''' RestitutionID in step with the object assigned, using 0 for Nothing.
  ''' </summary>
  Public Property Restitution() As cRestitution
    Get
      If Me._Restitution Is Nothing AndAlso Me.RestitutionID > 0 Then
        If Me.ParentCaseFees IsNot Nothing AndAlso Me.ParentCaseFees.ParentCase IsNot Nothing Then
          If Me.ParentCaseFees.ParentCase.CaseCharges.Contains(Me.CaseChargeID) Then
            Me._Restitution = Me.ParentCaseFees.ParentCase.CaseCharges(Me.CaseChargeID).Restitution
          End If
        End If
        If Me._Restitution Is Nothing Then
          Me._Restitution = New cRestitution(_DB_, _GlobalClass)
          Me._Restitution.Load(Me.RestitutionID)
        Else
          ' When the charge's restitution was reused, the backing ID is rewritten from that object
          ' without going through the setter.
          Me._RestitutionID = Me._Restitution.RestitutionID
        End If
      End If
      Return Me._Restitution
    End Get
    Set(ByVal Value As cRestitution)
      If Value IsNot Nothing Then
        Me.RestitutionID = Value.RestitutionID
      Else
        Me.RestitutionID = 0
      End If
      _Restitution = Value
    End Set
  End Property

  ''' <summary>
  ''' The getter looks the detail up again on every call while RestitutionDetailID and Restitution
  ''' are set, so it always returns the instance held by the current restitution. The setter writes
  ''' the ID through MyBase.
  ''' </summary>
  Public Property RestitutionDetail() As cRestitutionDetail
    Get
      If Me.RestitutionDetailID > 0 AndAlso Me.Restitution IsNot Nothing Then
        Me._RestitutionDetail = Me.Restitution.RestitutionDetails.Item(Me.RestitutionDetailID)
      End If
      Return Me._RestitutionDetail
    End Get
    Set(ByVal Value As cRestitutionDetail)
      If Value IsNot Nothing Then
        MyBase.RestitutionDetailID = Value.RestitutionDetailID
      Else
        MyBase.RestitutionDetailID = 0
      End If
      _RestitutionDetail = Value
    End Set
  End Property

  ''' <summary>
  ''' Lazily loaded from the global fee list. Assigning a fee with a different ID goes through the
  ''' FeeID setter, which triggers all of its disbursement and assessment side effects.
  ''' </summary>
  Public Property Fee() As cFee
    Get
      If _Fee Is Nothing OrElse _Fee.FeeID <> _FeeID Then LoadFee()
      Return _Fee
    End Get
    Set(ByVal value As cFee)
      _Fee = value
      If _Fee IsNot Nothing AndAlso _FeeID <> _Fee.FeeID Then FeeID = _Fee.FeeID
    End Set
  End Property

  Public ReadOnly Property FeeCode() As String
    Get
      If Fee IsNot Nothing Then
        Return Fee.FeeCode
      Else
        Return String.Empty
      End If
    End Get
  End Property

  Public ReadOnly Property FeeShortDescription() As String
    Get
      If Fee IsNot Nothing Then
        Return Fee.FeeShortDescription
      Else
        Return String.Empty
      End If
    End Get
  End Property

  Public Property FeesAdded() As Boolean
    Get
      Return _CaseFeeAdded
    End Get
    Set(ByVal value As Boolean)
      _CaseFeeAdded = value
    End Set
  End Property

  ''' <summary>
  ''' Linear search of the parent case's compliances for the one tied to this fee; it returns
  ''' Nothing when there is none. ParentCaseFees and its case must exist.
  ''' </summary>
  Public ReadOnly Property CaseCompliance() As cCaseCompliance
    Get
      For Each compliance As cCaseCompliance In ParentCaseFees.ParentCase.CaseCompliances
        If compliance.CaseFeeID = CaseFeeID Then Return compliance
      Next
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Finds the latest payment line for this fee, meaning a positive AmountPaid with the highest
  ''' TransactionDetailID, and loads its transaction to read the cashier date. It returns
  ''' DateTime.MinValue when there is no such line.
  ''' </summary>
  Public ReadOnly Property MostRecentCashierDate() As DateTime
    Get
      Dim cashierDate As DateTime = DateTime.MinValue
      If TransactionDetails IsNot Nothing Then
        Dim lastDetail As cTransactionDetail = TransactionDetails.Where(Function(x) x.AmountPaid > 0).OrderByDescending(Function(x) x.TransactionDetailID).FirstOrDefault()
        If lastDetail IsNot Nothing AndAlso lastDetail.TransactionID > 0 Then
          Using trans As New cTransaction(GlobalClass.Database, GlobalClass)
            trans.Load(lastDetail.TransactionID)
            If trans IsNot Nothing Then cashierDate = trans.CashierDate
          End Using
        End If
      End If
      Return cashierDate
    End Get
  End Property

  Public WaivingFeeDisbursement As Boolean = False
  Public WaivingAllFeeDisbursements As Boolean = False

  ''' <summary>
  ''' Marker that callers can set; nothing in this class reads it.
  ''' </summary>
  Public Property JustAdded As Boolean

  ''' <summary>
  ''' When the displayed payee changes outside a suppressed load, the check payee is derived from
  ''' it: the party's DefaultParentPartyID if that is nonzero, otherwise the display party itself. A
  ''' payee of 0 or less clears the check payee.
  ''' </summary>
  Public Overrides Property DisplayPayeePartyID() As Integer
    Get
      Return MyBase.DisplayPayeePartyID
    End Get
    Set(ByVal value As Integer)
      MyBase.DisplayPayeePartyID = value
      If Not SuppressDirty Then
        If MyBase.DisplayPayeePartyID > 0 Then
          Using payeeParty As New cParty(GlobalClass.Database, GlobalClass)
            payeeParty.Load(MyBase.DisplayPayeePartyID)
            CheckPayeePartyID = payeeParty.DefaultParentPartyID
            If CheckPayeePartyID = 0 Then CheckPayeePartyID = MyBase.DisplayPayeePartyID
          End Using
        Else
          CheckPayeePartyID = 0
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Text falls back to "AGENCY CHECK" when no payee is set and none is required, and to "NOT SET"
  ''' when a payee is required but missing.
  ''' </summary>
  Public ReadOnly Property DisplayPayeePartyDisplayName() As String
    Get
      Dim displayName As String = "NOT SET"
      If DisplayPayeePartyID > 0 Then
        displayName = cParty.GetPartyDisplayName(DisplayPayeePartyID)
      ElseIf Not RequiresCheckPayeeSelected Then
        displayName = "AGENCY CHECK"
      End If
      Return displayName
    End Get
  End Property

  Public ReadOnly Property CheckPayeePartyDisplayName() As String
    Get
      Dim displayName As String = "NOT SET"
      If CheckPayeePartyID > 0 Then
        displayName = cParty.GetPartyDisplayName(CheckPayeePartyID)
      ElseIf Not RequiresCheckPayeeSelected Then
        displayName = "AGENCY CHECK"
      End If
      Return displayName
    End Get
  End Property

  ''' <summary>
  ''' A payee must be chosen when any disbursement row posts to a master GL whose AgencyID is 0.
  ''' </summary>
  Public ReadOnly Property RequiresCheckPayeeSelected() As Boolean
    Get
      Dim masterGLIDs As List(Of Integer) = CaseFeeDisbursements.Select(Function(x) x.MasterGLID).ToList()
      Dim masterGL As cMasterGL = GlobalClass.MasterGLs.Where(Function(x) masterGLIDs.Contains(x.MasterGLID) AndAlso x.AgencyID = 0).FirstOrDefault()
      Return masterGL IsNot Nothing
    End Get
  End Property

  ''' <summary>
  ''' Loaded once per CheckPayeePartyID and owned by this fee. The CheckPayeePartyID setter and
  ''' Dispose both dispose it.
  ''' </summary>
  Public ReadOnly Property CheckPayeeParty() As cParty
    Get
      If _CheckPayeeParty Is Nothing Then
        _CheckPayeeParty = New cParty(GlobalClass.Database, GlobalClass)
        _CheckPayeeParty.Load(Me.CheckPayeePartyID)
      End If
      Return _CheckPayeeParty
    End Get
  End Property

  Private _CheckPayeeParty As cParty = Nothing


  ''' <summary>
  ''' Overrides used by fee creation. A date later than MinValue wins over every rule in
  ''' GetCompareValue, and a positive fine amount replaces the statute lookup in the FeeID setter.
  ''' </summary>
  Public UseThisDateForCalculatingFeeInstead As Date = Nothing
  Public UseThisFineAmountForCalculatingFeeInstead As Decimal = Nothing

  ''' <summary>
  ''' Delegates to the interest collection, passing the principal parts (total, paid, waived) and
  ''' the interest parts (accrued, paid).
  ''' </summary>
  Public Function CurrentPerDiemRate() As Decimal

    Return CaseFeeInterests.CurrentPerDiemRate(Me.TotalFee, Me.AmountPaid, Me.WaivedAmount, Me.InterestAccrued, Me.InterestPaid)

  End Function


  Private _Check As cCheck = Nothing
  ''' <summary>
  ''' Loads the most recent check, by highest CheckID, tied to a REVERSE transaction line of this
  ''' fee. A cached check whose CheckID is 0 is disposed and dropped so the query runs again on the
  ''' next access.
  ''' </summary>
  Public ReadOnly Property Check() As cCheck
    Get

      'If the ID is zero remove it to clear any values
      If _Check IsNot Nothing AndAlso _Check.CheckID = 0 Then
        _Check.Dispose()
        _Check = Nothing
      End If

      'If it doesn't exist let's load it up
      If _Check Is Nothing Then
        _Check = New cCheck(GlobalClass.Database, GlobalClass)
        _Check.Load("SELECT TOP 1 * FROM tblCheck WITH(NOLOCK) WHERE CheckID IN (SELECT CheckID FROM tblCheckDetail WITH(NOLOCK) WHERE TransactionID IN (SELECT TransactionID FROM tblTransactionDetail WITH(NOLOCK) WHERE CaseFeeID=" & Me.CaseFeeID.ToString & " AND EntryType='REVERSE')) ORDER BY CheckID DESC")
      End If

      Return _Check

    End Get
  End Property

  ''' <summary>
  ''' Set only while ApplyInterest runs, so the TotalFee change handler does not rescale accruals
  ''' while interest itself is changing totals.
  ''' </summary>
  Private Property AddingInterest As Boolean = False
  ''' <summary>
  ''' Set on the temporary fee built in AdjustDisbursementsForFeeDisbursementChange. It makes the
  ''' FeeID and CaseChargeID setters skip duplicate checks, fine lookups, assessment and events.
  ''' </summary>
  Private Property CreatingDisbursementsForStatuteChange As Boolean = False
  ''' <summary>
  ''' Cache behind PaymentPlanType. An empty string means not yet looked up.
  ''' </summary>
  Private _ppType As String = String.Empty

  ''' <summary>
  ''' DepositFee, DrawdownFee and DisbursementFee test the fee definition's FeeType code; fee type
  ''' 13 counts as both drawdown and disbursement. All three are False when no fee is loaded.
  ''' </summary>
  Public ReadOnly Property DepositFee() As Boolean
    Get
      If Fee IsNot Nothing Then
        Return Fee.FeeType = 10
      Else
        Return False
      End If
    End Get
  End Property

  Public ReadOnly Property DrawdownFee() As Boolean
    Get
      If Fee IsNot Nothing Then
        Return Fee.FeeType = 11 OrElse Fee.FeeType = 12 OrElse Fee.FeeType = 13
      Else
        Return False
      End If
    End Get
  End Property

  Public ReadOnly Property DisbursementFee() As Boolean
    Get
      If Fee IsNot Nothing Then
        Return Fee.FeeType = 13
      Else
        Return False
      End If
    End Get
  End Property

  ''' <summary>
  ''' True when any disbursement row has calculation type 12, the type AddSchoolElectionDisbursement
  ''' checks before adding its row.
  ''' </summary>
  Public ReadOnly Property HasSchoolElectionDisbursement() As Boolean
    Get
      Return CaseFeeDisbursements.Where(Function(x) x.FeeCalculationType = 12).FirstOrDefault() IsNot Nothing
    End Get
  End Property

  Public Overrides Sub Refresh()
    MyBase.Refresh()
  End Sub

  ''' <summary>
  ''' After the base load, every disbursement row is stamped with this fee's FeeID in MemoryFeeID.
  ''' </summary>
  Public Overrides Function Load() As Integer
    Dim result As Integer = MyBase.Load()
    If RestitutionID > 0 AndAlso Restitution IsNot Nothing Then
    End If
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      cfd.MemoryFeeID = FeeID
    Next
    Return result
  End Function

  ''' <summary>
  ''' Releases only what this class owns: the check payee party and the check are disposed. The
  ''' shared fee and restitution objects are just dereferenced.
  ''' </summary>
  Public Overrides Sub Dispose()
    FeeBasedOnItems.Clear()
    If _Fee IsNot Nothing Then _Fee = Nothing
    _Restitution = Nothing
    _RestitutionDetail = Nothing
    If _CheckPayeeParty IsNot Nothing Then
      _CheckPayeeParty.Dispose()
      _CheckPayeeParty = Nothing
    End If
    If _Check IsNot Nothing Then
      _Check.Dispose()
      _Check = Nothing
    End If
    MyBase.Dispose()
  End Sub

  ''' <summary>
  ''' First deletes this fee's compliances, walking backwards because deletion removes items. If
  ''' transactions already reference the fee it is kept as a soft delete: the transaction lines are
  ''' flagged, drawdown fees get a background void, CaseID and CaseChargeID are negated and saved,
  ''' and the fee leaves its collection. Otherwise the disbursement rows are deleted and then the
  ''' fee itself.
  ''' </summary>
  Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
    Dim compliance As cCaseCompliance = Nothing
    If ParentCaseFees IsNot Nothing Then
      For i As Integer = ParentCaseFees.ParentCase.CaseCompliances.Count() - 1 To 0 Step -1
        compliance = ParentCaseFees.ParentCase.CaseCompliances.Items(i)
        If compliance.CaseFeeID = CaseFeeID Then compliance.Delete(True)
      Next
    End If
    If MarkTransactionDetailsCaseFeeDeleted(CaseFeeID) > 0 Then
      If Fee IsNot Nothing AndAlso DrawdownFee Then
        Dim voidWorker As New DrawDownVoidTransactionworker(CaseFeeID, GlobalClass.LoggedInParty.PartyID, GlobalClass.Database.GetConnectionStringFull())
        GlobalClass.AddWorker(voidWorker)
        voidWorker.RunWorkerAsync()
      End If
      ' A negative CaseID keeps the row but detaches it from the case. CreateDisbursements also
      ' refuses to run once CaseID is below zero.
      CaseID = -1 * CaseID
      CaseChargeID = -1 * CaseChargeID
      Save()
      If ParentCollection IsNot Nothing Then ParentCollection.Remove(CaseFeeID)
    Else
      Dim cfd As cCaseFeeDisbursement = Nothing
      For i As Integer = CaseFeeDisbursements.Count() - 1 To 0 Step -1
        cfd = CaseFeeDisbursements.Items(i)
        cfd.Delete(True)
      Next
      MyBase.Delete(bSave)
    End If
  End Sub

  ''' <summary>
  ''' Example: "Court Costs" totalling 1234.5 renders as "Court Costs" for $1,234.50.
  ''' </summary>
  Public Overrides Function ToString() As String
    If Fee Is Nothing Then
      Return "(Fee Type Not Selected) for " & TotalFee.ToString("$#,###,##0.00")
    Else
      Return """" & Fee.FeeShortDescription & """ for " & TotalFee.ToString("$#,###,##0.00")
    End If
  End Function

  ''' <summary>
  ''' Writes through MyBase, so unlike the property setter it pushes nothing to the charge and
  ''' rebuilds no disbursements.
  ''' </summary>
  Public Sub AddToBaseFineAmount(ByVal amount As Decimal)
    MyBase.BaseFineAmount = MyBase.BaseFineAmount + amount
  End Sub

  ''' <summary>
  ''' For fee type 1, other than the court type's school election fee, the new fine is pushed to the
  ''' linked charge with UpdatingFineFromFees set around the call. Then disbursements are created if
  ''' none exist, or only the base-amount ones are recalculated, and both change events fire.
  ''' </summary>
  Public Overrides Property BaseFineAmount() As Decimal
    Get
      Return MyBase.BaseFineAmount
    End Get
    Set(ByVal value As Decimal)
      ' Captured before the base setter runs, so the disbursement work below reflects the
      ' suppression state on entry.
      Dim wasNotSuppressed As Boolean = Not SuppressDirty
      MyBase.BaseFineAmount = value
      If Not SuppressDirty Then
        If CaseChargeID <> 0 Then
          Dim charge As cCaseCharge = Nothing
          If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
            charge = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID)
            With charge
              Select Case Fee.FeeType
                Case 1
                  If FeeID <> ParentCase.CourtType.SchoolElectionFeeID Then
                    charge.UpdatingFineFromFees = True
                    .SetFineAmount(value)
                    charge.UpdatingFineFromFees = False
                  End If
              End Select
            End With
          End If
        End If
        If wasNotSuppressed Then
          If CaseFeeDisbursements.Count() = 0 Then
            CreateDisbursements(DateTime.MinValue)
          Else
            UpdateBaseAmountDisbursements()
          End If
        End If
        RaiseEvent CaseFeeChanged()
        RaiseEvent CaseFeeDoneChanging(Me)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Rejects an unknown FeeID and a second copy of a fee that disallows multiples. On a real change
  ''' it rebuilds disbursements and seeds the base amount, for type 1 from the fee base, the
  ''' override or the charge statute. It then sets due date and assessment from court type settings.
  ''' Any exception, including the FeeExists thrown here, is caught at the end and only logged, so
  ''' callers never see it.
  ''' </summary>
  Public Overrides Property FeeID() As Integer
    Get
      Return MyBase.FeeID
    End Get
    Set(ByVal value As Integer)
      Dim newFee As cFee = Nothing
      Dim feeChanged As Boolean
      Dim existingCaseFee As cCaseFee
      Dim compareDate As DateTime
      Try
        If GlobalClass.Fees.Contains(value) Then newFee = GlobalClass.Fees(value)
        If Not SuppressDirty AndAlso Not CreatingDisbursementsForStatuteChange Then
          If newFee Is Nothing Then Throw New Exception("FeeID " & value.ToString() & " does not exist in Global collection FeeTypes")
          If Not newFee.AllowMultiple AndAlso ParentCaseFees IsNot Nothing AndAlso Not CreatingDisbursementsForStatuteChange Then
            existingCaseFee = ParentCaseFees(value)
            If existingCaseFee IsNot Nothing AndAlso existingCaseFee.FeeID = value Then Throw New FeeExists(newFee)
          End If
        End If
        ' The change counts only when not suppressed, the ID actually differs and the new ID is
        ' nonzero. The non-short-circuit And still gives the intended result.
        feeChanged = (Not SuppressDirty AndAlso _FeeID <> value) And value <> 0
        MyBase.FeeID = value
        LoadFee()
        If feeChanged Then
          compareDate = GetCompareValue()
          CreateDisbursements(compareDate)
          ' A fee with a base amount seeds it. Fine fees (type 1) set BaseFineAmount. Other fees
          ' set TotalFee, but only when they have percentage-based rows, so that those rows can be
          ' derived from it.
          If newFee.FeeBaseAmount > 0 Then
            If newFee.FeeType = 1 Then
              BaseFineAmount = newFee.FeeBaseAmount
            Else
              If HasPercentDisbursements() Then TotalFee = newFee.FeeBaseAmount
            End If
          End If
          If newFee.FeeType = 1 AndAlso Not CreatingDisbursementsForStatuteChange Then
            If newFee.FeeBaseAmount > 0 AndAlso BaseFineAmount = 0 Then
              BaseFineAmount = newFee.FeeBaseAmount
            Else
              If UseThisFineAmountForCalculatingFeeInstead <= 0 Then
                If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing Then
                  ' A fine fee with no charge attaches itself to a charge. For
                  ' SentenceEffectiveDate fees that is the first charge in prosecutor sequence
                  ' with a sentence date, falling back to the first charge; otherwise the first
                  ' charge. The backing field is written directly and the change is recorded with
                  ' ValueChanged, so the CaseChargeID setter's side effects do not run.
                  If CaseChargeID = 0 AndAlso ParentCaseFees.ParentCase.CaseCharges.Count() >= 1 Then
                    If String.Compare(newFee.EffectiveDateCompareField, "SentenceEffectiveDate", True) = 0 Then
                      ParentCaseFees.ParentCase.CaseCharges.Sort("ProsecutorSequenceNumber")
                      For Each cc As cCaseCharge In ParentCaseFees.ParentCase.CaseCharges
                        If cc.SentenceEffectiveDate <> DateTime.MinValue Then
                          _CaseChargeID = cc.CaseChargeID
                          Exit For
                        End If
                      Next
                      If _CaseChargeID = 0 Then _CaseChargeID = ParentCaseFees.ParentCase.CaseCharges.Items(0).CaseChargeID
                    Else
                      _CaseChargeID = ParentCaseFees.ParentCase.CaseCharges.Items(0).CaseChargeID
                    End If
                    ValueChanged("CaseChargeID", 0, _CaseChargeID)
                  End If
                  ' With a charge and still no fine, the statute fine in force on the compare date
                  ' is used, and the fee is saved.
                  If CaseChargeID > 0 AndAlso BaseFineAmount = 0 Then
                    Dim fineCharge As cCaseCharge = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID)
                    BaseFineAmount = fineCharge.GetStatuteFineAmountByDate(compareDate)
                  End If
                  Save()
                End If
              Else
                BaseFineAmount = UseThisFineAmountForCalculatingFeeInstead
              End If
            End If
          End If
        End If
        If Not SuppressDirty AndAlso newFee IsNot Nothing AndAlso Not CreatingDisbursementsForStatuteChange Then
          ' The due date is the charge's offense date plus the court type's default compliance
          ' days. Assessment follows the fee's AutoAssess, except that a charge whose statute
          ' requires a case event leaves Assessed untouched.
          If CaseChargeID > 0 Then
            Dim charge As cCaseCharge = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID)
            Dim courtTypeFee As cCourtTypeFee = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(ParentCaseFees.ParentCase.CourtTypeID, FeeID)
            If courtTypeFee IsNot Nothing Then
              If courtTypeFee.DefaultComplianceDays > 0 Then
                If charge.OffenseDate <> DateTime.MinValue Then
                  Dim calculatedDueDate As DateTime = CalculateDueDate(charge.OffenseDate, courtTypeFee.DefaultComplianceDays, GlobalClass, -1, -1)
                  DueDate = calculatedDueDate
                End If
              End If
            End If
            If charge.CurrentPhaseStatute IsNot Nothing AndAlso charge.CurrentPhaseStatute.CaseEventRequired <= 0 Then Assessed = newFee.AutoAssess
          Else
            Assessed = newFee.AutoAssess
          End If
          ' If still unassessed, the court type's own setting for this fee may assess it. An
          ' assessed fee without an effective date then gets one from SetEffectiveDate.
          If Not Assessed AndAlso ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CourtType.CourtTypeFees.GetByFeeID(FeeID) IsNot Nothing Then Assessed = ParentCaseFees.ParentCase.CourtType.CourtTypeFees.GetByFeeID(FeeID).AutoAssess
          If Assessed AndAlso EffectiveDate = DateTime.MinValue Then SetEffectiveDate()
        End If
        If Not SuppressDirty AndAlso Not CreatingDisbursementsForStatuteChange Then
          RaiseEvent CaseFeeChanged()
        End If
      Catch ex As Exception
        GlobalClass.LogMessage("Could not add fee to the case: " & ex.Message, ex, TraceEventType.Error, False)
      End Try
    End Set
  End Property

  ''' <summary>
  ''' Calculation types 2, 3, 7, 8 and 11 are the ones treated as percentage-based when deciding
  ''' whether TotalFee should drive the rows.
  ''' </summary>
  Public Function HasPercentDisbursements() As Boolean
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      Select Case cfd.FeeCalculationType
        Case 2, 3, 7, 8, 11
          Return True
      End Select
    Next
    Return False
  End Function

  ''' <summary>
  ''' Precedence: a set UseThisDateForCalculatingFeeInstead wins. Otherwise, when the fee adds rows
  ''' by effective dates, the field named by EffectiveDateCompareField decides. Failing both, the
  ''' current database time is used. For SentenceEffectiveDate the fee's own charge is tried first,
  ''' then the first charge in prosecutor sequence with a sentence date. Field names are matched
  ''' exactly, including case.
  ''' </summary>
  Public Function GetCompareValue() As DateTime
    Dim compareDate As DateTime = GlobalClass.Database.GetCurrentDateTime()
    If UseThisDateForCalculatingFeeInstead > DateTime.MinValue Then
      Return UseThisDateForCalculatingFeeInstead
    End If
    If Fee IsNot Nothing Then
      With Fee
        If .AddBasedOnEffectiveDates Then
          Select Case .EffectiveDateCompareField
            Case "OffenseDate"
              If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Count() > 0 Then compareDate = ParentCaseFees.ParentCase.CaseCharges.Items(0).OffenseDate
            Case "SentenceEffectiveDate"
              If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing Then
                If ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) AndAlso ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).SentenceEffectiveDate <> DateTime.MinValue Then
                  compareDate = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).SentenceEffectiveDate
                Else
                  ParentCaseFees.ParentCase.CaseCharges.Sort("ProsecutorSequenceNumber")
                  For Each cc As cCaseCharge In ParentCaseFees.ParentCase.CaseCharges
                    If cc.SentenceEffectiveDate <> DateTime.MinValue Then
                      compareDate = cc.SentenceEffectiveDate
                      Exit For
                    End If
                  Next
                End If
              End If
            Case "Today"
              compareDate = GlobalClass.Database.GetCurrentDateTime()
            Case "CaseOpenDate"
              If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then compareDate = ParentCaseFees.ParentCase.CaseOpenDate
            Case "EffectiveDate"
              compareDate = EffectiveDate
          End Select
        End If
      End With
    End If
    Return compareDate
  End Function

  ''' <summary>
  ''' CheckCompliances runs before the base value changes, because it compares the old
  ''' AmountOutstanding with the new value. When the restitution total equals the fee total, the
  ''' restitution balance mirrors the same value.
  ''' </summary>
  Public Overrides Property AmountOutstanding() As Decimal
    Get
      Return MyBase.AmountOutstanding
    End Get
    Set(ByVal value As Decimal)
      If Not SuppressDirty Then
        CheckCompliances(value)
        If FeeID > 0 AndAlso RestitutionDetailID > 0 Then
          If RestitutionTotalFee = TotalFee Then RestitutionAmountOutstanding = value
        End If
      End If
      MyBase.AmountOutstanding = value
      If Not SuppressDirty Then
        RaiseEvent CaseFeeChanged()
      End If
    End Set
  End Property

  ''' <summary>
  ''' After storing the amount, CreateDisbursements runs; it rebuilds rows only while nothing is
  ''' paid and the fee is unassessed, or when none exist. The temporary payment resets to the same
  ''' amount, and restitution fees pass the paid amount to their restitution detail.
  ''' </summary>
  Public Overrides Property AmountPaid() As Decimal
    Get
      Return MyBase.AmountPaid
    End Get
    Set(ByVal value As Decimal)
      MyBase.AmountPaid = value
      CreateDisbursements(DateTime.MinValue)
      TempAmountPaid = value
      If Not SuppressDirty Then
        If RestitutionID > 0 Then
          If RestitutionDetail IsNot Nothing Then RestitutionDetail.AmountPaid = value
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Interest paid feeds the balance formula, so the balance is recomputed straight away.
  ''' </summary>
  Public Overrides Property InterestPaid() As Decimal
    Get
      Return MyBase.InterestPaid
    End Get
    Set(ByVal value As Decimal)
      MyBase.InterestPaid = value
      If Not SuppressDirty Then SetAmountOutstanding()
    End Set
  End Property

  ''' <summary>
  ''' A typed-in total, when not already inside SetTotalFee, works the fine back out and
  ''' recalculates the rows. A leftover rounding gap of up to 5 cents is absorbed by the last row of
  ''' disbursement type 5. Example: requested 100.00 and recalculated 100.03 gives a difference of
  ''' 0.03, which is taken off that row's calculated and disbursed amounts.
  ''' </summary>
  Public Overrides Property TotalFee() As Decimal
    Get
      Return MyBase.TotalFee
    End Get
    Set(ByVal value As Decimal)
      MyBase.TotalFee = value
      If Not SuppressDirty Then
        Dim difference As Decimal
        Dim cfd As cCaseFeeDisbursement
        If Not mbUpdatingTotalFee Then
          CalculateFineAmount()
          Recalculate(Nothing, "")
          If TotalFee <> value Then
            difference = TotalFee - value
            If Math.Abs(difference) <= 0.05 Then
              cfd = Nothing
              For i As Integer = CaseFeeDisbursements.Count() - 1 To 0 Step -1
                cfd = CaseFeeDisbursements.Items(i)
                If cfd.FeeDisbursementType = 5 Then
                  cfd.CalculatedAmount -= difference
                  cfd.DisburseAmount -= difference
                  cfd.Save()
                  Exit For
                End If
              Next
            End If
          End If
        End If
        RaiseEvent CaseFeeChanged()
      End If
    End Set
  End Property

  ''' <summary>
  ''' Sets the stored total without any of the TotalFee setter's recalculation or events.
  ''' </summary>
  Public Sub SetTotalFee(ByVal value As Decimal)
    MyBase.TotalFee = value
  End Sub

  ''' <summary>
  ''' Nothing is written when the fee is not dirty. A fee whose FeeID is 0 is deleted first, and the
  ''' cached restitution is saved before the fee row.
  ''' </summary>
  Public Overrides Function Save(ByVal pSaveDate As DateTime) As Integer
    If Not IsDirty Then Return 0
    If FeeID = 0 Then Delete(False)
    If _Restitution IsNot Nothing Then
      _Restitution.Save()
      If _RestitutionDetail IsNot Nothing Then _Restitution.Save()
    End If
    Return MyBase.Save(pSaveDate)
  End Function

  ''' <summary>
  ''' Changing the ID drops the cached restitution object so the getter loads the matching one.
  ''' </summary>
  Public Overrides Property RestitutionID() As Integer
    Get
      Return MyBase.RestitutionID
    End Get
    Set(ByVal value As Integer)
      If Not SuppressDirty Then
        If MyBase.RestitutionID <> value Then _Restitution = Nothing
      End If
      MyBase.RestitutionID = value
    End Set
  End Property

  ''' <summary>
  ''' Unlinking a charge (nonzero to 0) zeroes the old charge's fine and refreshes its costs.
  ''' Linking a fine fee either pulls the statute fine when BaseFineAmount is 0 and the statute has
  ''' a minimum, or pushes the existing fine to the charge. The temporary statute-change fee skips
  ''' all of this.
  ''' </summary>
  Public Overrides Property CaseChargeID() As Integer
    Get
      Return MyBase.CaseChargeID
    End Get
    Set(ByVal value As Integer)
      Dim charge As cCaseCharge = Nothing
      If Not SuppressDirty AndAlso Not CreatingDisbursementsForStatuteChange Then
        If _CaseChargeID <> 0 And value = 0 Then
          If ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(_CaseChargeID) Then charge = ParentCaseFees.ParentCase.CaseCharges(_CaseChargeID)
          If charge IsNot Nothing Then
            charge.FineAmount = 0
            charge.UpdateCourtCostsAndFine()
          End If
        End If
      End If
      MyBase.CaseChargeID = value
      If CreatingDisbursementsForStatuteChange Then Exit Property
      If Not SuppressDirty Then
        If Fee IsNot Nothing AndAlso CaseChargeID <> 0 Then
          If ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
            charge = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID)
            With charge
              Select Case Fee.FeeType
                Case 1
                  If BaseFineAmount = 0 Then
                    If charge.CurrentPhaseStatute.MinFineAmount > 0 Then BaseFineAmount = charge.GetStatuteFineAmount
                  Else
                    .SetFineAmount(BaseFineAmount)
                  End If
              End Select
            End With
          End If
        End If
        RaiseEvent CaseFeeChanged()
      End If
    End Set
  End Property

  Public Overrides Property Assessed() As Boolean
    Get
      Return MyBase.Assessed
    End Get
    Set(ByVal value As Boolean)
      MyBase.Assessed = value
    End Set
  End Property

  ''' <summary>
  ''' A real change is reported to the parent as a child change. Every incomplete compliance for
  ''' this fee then gets the date part as its RequiredBy and is saved, and interest is accrued
  ''' unless suppressed. Clearing the date to MinValue skips the compliance and interest steps.
  ''' </summary>
  Public Overrides Property DueDate() As DateTime
    Get
      Return MyBase.DueDate
    End Get
    Set(ByVal value As DateTime)
      Dim previousDueDate As DateTime = MyBase.DueDate
      MyBase.DueDate = value
      If previousDueDate <> value Then HandleChildChanged(Me, New BaseItemChangedEventArgs(Me, "DueDate"))
      If value <> DateTime.MinValue AndAlso ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then
        Dim compliance As cCaseCompliance = Nothing
        For i As Integer = ParentCaseFees.ParentCase.CaseCompliances.Count() - 1 To 0 Step -1
          compliance = ParentCaseFees.ParentCase.CaseCompliances.Items(i)
          If compliance.CaseFeeID = CaseFeeID AndAlso compliance.RequiredBy <> value AndAlso Not compliance.Complete Then
            compliance.RequiredBy = value.Date
            compliance.Save()
          End If
        Next
        If Not SuppressDirty Then ApplyInterest()
      End If
    End Set
  End Property

  Public ReadOnly Property CaseCharge() As cCaseCharge
    Get
      If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
        Return ParentCaseFees.ParentCase.CaseCharges(CaseChargeID)
      Else
        Return Nothing
      End If
    End Get
  End Property

  ''' <summary>
  ''' Fees without a loaded definition fall back to priority 1.
  ''' </summary>
  Public ReadOnly Property FeePaymentPriority() As Integer
    Get
      If Fee IsNot Nothing Then
        Return Fee.FeePaymentPriority
      Else
        Return 1
      End If
    End Get
  End Property

  ''' <summary>
  ''' Creates one child fee for each related fee row of this FeeID that has a child fee and no
  ''' service fee. The parent is saved first while its CaseFeeID is still negative, so that children
  ''' store a real ParentCaseFeeID. Each child's amount then comes from UpdateRelatedCaseFee.
  ''' </summary>
  Public Sub AddRelatedChildCaseFees(ByRef parentCollection As cCaseFees)
    Dim childCaseFee As cCaseFee
    If parentCollection IsNot Nothing Then
      Using relatedFees As New cRelatedFees(GlobalClass.Database, GlobalClass)
        If relatedFees.Load(String.Format("SELECT {0} FROM {1} WHERE ISNULL(ServiceFeeID, 0) = 0 AND FeeID = {2} AND ISNULL(ChildFeeID, 0) <> 0", relatedFees.GetCSVListofDBFields(), relatedFees.GetTableName, FeeID)) > 0 Then
          childCaseFee = Nothing
          If relatedFees.Count() > 0 AndAlso CaseFeeID < 0 Then Save()
          For Each relatedFee As cRelatedFee In relatedFees
            childCaseFee = parentCollection.CreateNew()
            With childCaseFee
              .FeeID = relatedFee.ChildFeeID
              .ParentCaseFeeID = CaseFeeID
            End With
            UpdateRelatedCaseFee(childCaseFee, relatedFee)
            childCaseFee = Nothing
          Next
        End If
        parentCollection.Save()
      End Using
    End If
  End Sub

  ''' <summary>
  ''' Loads this fee's children from the database, independent of any in-memory collection, and
  ''' reports whether any is assessed.
  ''' </summary>
  Public Function HasAssessedChildFees() As Boolean
    Using childFees As New cCaseFees(GlobalClass.Database, GlobalClass)
      If childFees.LoadByParentCaseFeeID(CaseFeeID) > 0 Then
        For Each childFee As cCaseFee In childFees
          If childFee.Assessed Then Return True
        Next
      End If
    End Using
    Return False
  End Function

  ''' <summary>
  ''' Children may be unassessed or deleted only while none has any payment.
  ''' </summary>
  Public Function CanUnassessOrDeleteChildFees() As Boolean
    Using childFees As New cCaseFees(GlobalClass.Database, GlobalClass)
      If childFees.LoadByParentCaseFeeID(CaseFeeID) > 0 Then
        For Each childFee As cCaseFee In childFees
          If childFee.AmountPaid > 0 Then Return False
        Next
      End If
    End Using
    Return True
  End Function

  ''' <summary>
  ''' Reapplies the newest related-fee rule (highest RelatedFeeID) to each saved child and saves the
  ''' children. It returns True if at least one child had a rule.
  ''' </summary>
  Public Function UpdateRelatedChildCaseFees() As Boolean
    Dim updated As Boolean = False
    Dim sql As String
    Using childFees As New cCaseFees(GlobalClass.Database, GlobalClass)
      If childFees.LoadByParentCaseFeeID(CaseFeeID) > 0 Then
        childFees.ParentCase = ParentCaseFees.ParentCase
        Using relatedFee As New cRelatedFee(GlobalClass.Database, GlobalClass)
          sql = String.Format("SELECT TOP 1 {0} FROM {1}", relatedFee.GetCSVListofDBFields(), relatedFee.GetTableName) & " WHERE FeeID = {0} AND ChildFeeID = {1} ORDER BY RelatedFeeID DESC"
          For Each childFee As cCaseFee In childFees
            relatedFee.Clear()
            If relatedFee.Load(String.Format(sql, FeeID, childFee.FeeID)) > 0 Then
              updated = True
              UpdateRelatedCaseFee(childFee, relatedFee)
            End If
          Next
        End Using
        childFees.Save()
      End If
    End Using
    Return updated
  End Function

  ''' <summary>
  ''' Sets the child's amount by the rule's method, then copies assessment, effective date and due
  ''' date from this fee. Method 0: 3% of the total up to 500, otherwise 15 plus 1.5% of the excess;
  ''' 700 gives 15 + 200 × 0.015 = 18.00, and 400 gives 12.00. Method 1 recalculates the child only
  ''' when it is zero. Method 2 carves a percentage out of this fee: total 100 at 0.10 makes the
  ''' child 10 and this fee 90. Any other method copies the total.
  ''' </summary>
  Public Sub UpdateRelatedCaseFee(ByRef rcf As cCaseFee, ByVal relatedFee As cRelatedFee)
    Dim overAmount As Decimal = 0
    Select Case relatedFee.ChildFeeCalcMethod
      Case 0
        overAmount = TotalFee - 500D
        If overAmount > 0 Then
          rcf.TotalFee = CDec(Math.Round(15 + CDbl(overAmount) * 0.015, 2))
        Else
          rcf.TotalFee = CDec(Math.Round(CDbl(TotalFee) * 0.03, 2))
        End If
      Case 1
        If rcf.TotalFee = 0 Then rcf.Recalculate(Nothing, "")
      Case 2
        Dim firstDisbursement As cFeeDisbursement = rcf.Fee.FeeDisbursements.FirstOrDefault()
        Dim feePercentage As Decimal = firstDisbursement.FeePercentage
        If feePercentage > 0 Then
          rcf.TotalFee = Math.Round(TotalFee * feePercentage, 2, MidpointRounding.AwayFromZero)
          If rcf.TotalFee > 0 Then TotalFee = TotalFee - rcf.TotalFee
        End If
      Case Else
        rcf.TotalFee = TotalFee
    End Select
    rcf.Assessed = Assessed
    rcf.EffectiveDate = EffectiveDate
    rcf.DueDate = DueDate
  End Sub

  ''' <summary>
  ''' Detaches saved children by clearing their ParentCaseFeeID and saving each one, without
  ''' deleting them.
  ''' </summary>
  Public Sub UnassignRelatedChildCaseFees()
    Using childFees As New cCaseFees(GlobalClass.Database, GlobalClass)
      If CaseFeeID > 0 AndAlso childFees.LoadByParentCaseFeeID(CaseFeeID) > 0 Then
        childFees.ParentCase = ParentCaseFees.ParentCase
        Dim lastIndex As Integer = childFees.Count() - 1
        Dim i As Integer = 0
        For i = 0 To lastIndex
          childFees.Items(i).ParentCaseFeeID = 0
          childFees.Items(i).Save()
        Next
      End If
    End Using
  End Sub

  Public Sub RemoveFromRelatedPaymentPlans()
    If PaymentPlanID > 0 Then
      Using plan As New cPaymentPlan(GlobalClass.Database, GlobalClass)
        If plan.Load(PaymentPlanID) > 0 Then plan.RemoveCaseFee(Me)
      End Using
    End If
  End Sub

  ''' <summary>
  ''' Deletes the first child once per original child count, since each delete removes that item and
  ''' the next one moves to the front.
  ''' </summary>
  Public Sub DeleteRelatedChildCaseFees()
    Using childFees As New cCaseFees(GlobalClass.Database, GlobalClass)
      If childFees.LoadByParentCaseFeeID(CaseFeeID) > 0 Then
        childFees.ParentCase = ParentCaseFees.ParentCase
        For i As Integer = childFees.Count() To 1 Step -1
          childFees.Items(0).Delete(True)
        Next
      End If
    End Using
  End Sub

  ''' <summary>
  ''' With interest type None, unpaid calculation-type-9 rows are deleted and paid ones are kept;
  ''' the return value is True if any paid one remains. Otherwise a type-9 row is added for each fee
  ''' definition row of that type, for all jurisdictions or the case's, that has no matching row
  ''' yet.
  ''' </summary>
  Public Function UpdateInterestDisbursements() As Boolean
    Dim hasPaidInterest As Boolean
    Try
      hasPaidInterest = False
      If enumInterestType = eInterestType.None Then
        For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
          If GlobalClass.Fees(FeeID).FeeDisbursements.Contains(cfd.FeeDisbursementID) Then
            If GlobalClass.Fees(FeeID).FeeDisbursements(cfd.FeeDisbursementID).FeeCalculationType = 9 Then
              If cfd.AmountPaid = 0 Then
                cfd.Delete(False)
              Else
                hasPaidInterest = True
              End If
            End If
          End If
        Next
      Else
        For Each fd As cFeeDisbursement In GlobalClass.Fees(FeeID).FeeDisbursements
          If fd.FeeCalculationType = 9 AndAlso (fd.JurisdictionID = 0 OrElse fd.JurisdictionID = ParentCaseFees.ParentCase.JurisdictionID) Then
            If CaseFeeDisbursements.GetByFeeDisbursementID(fd.FeeDisbursementID, cCaseFeeDisbursements.eFeeDisbursementIDSeacrhType.ExcludeInterestFeeDisbursementType) Is Nothing Then
              Dim newCfd As cCaseFeeDisbursement = CaseFeeDisbursements.CreateNew()
              With newCfd
                .FeeDisbursementID = fd.FeeDisbursementID
                .MasterGLID = fd.MasterGLID
                .PaymentPriority = fd.PaymentPriority
                .DisbursementPriority = fd.DisbursementPriority
              End With
            End If
          End If
        Next
      End If
      CaseFeeDisbursements.Save()
      Return hasPaidInterest
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Adds the court type's default compliance days to the charge's offense date, or to today
  ''' without one, and moves forward to the next non-weekend, non-holiday date. It also sets
  ''' DueDate. With no compliance days it returns the current time and leaves DueDate alone.
  ''' </summary>
  Public Function DetermineDueDate() As DateTime
    Dim calculatedDate As DateTime = DateTime.MinValue
    If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then
      Dim courtTypeFee As cCourtTypeFee = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(ParentCaseFees.ParentCase.CourtTypeID, FeeID)
      Dim complianceDays As Integer = If(courtTypeFee IsNot Nothing, courtTypeFee.DefaultComplianceDays, 0)
      If complianceDays > 0 Then
        If ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then calculatedDate = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).OffenseDate
        If calculatedDate = DateTime.MinValue Then calculatedDate = _DB.GetCurrentDateTime()
        calculatedDate = GlobalClass.GetNextNonWeekendNonHolidayDate(calculatedDate.AddDays(complianceDays))
        DueDate = calculatedDate
      End If
    End If
    If calculatedDate = DateTime.MinValue Then calculatedDate = _DB.GetCurrentDateTime()
    Return calculatedDate
  End Function

  ''' <summary>
  ''' Sums credits plus debits on GL detail lines of this fee whose master account type is L, E or
  ''' R.
  ''' </summary>
  Public Function AmountPaidTowardRestitution() As Decimal
    Dim sb As New StringBuilder()
    sb.AppendLine("SELECT")
    sb.AppendLine("SUM(gl.CreditAmount + gl.DebitAmount)")
    sb.AppendLine("FROM tblGLDetail gl")
    sb.AppendLine("  LEFT OUTER JOIN tblTransactionDetail td")
    sb.AppendLine("    ON gl.TransactionDetailID = td.TransactionDetailID")
    sb.AppendLine("  LEFT OUTER JOIN  tblCaseFee cf")
    sb.AppendLine("    ON td.CaseFeeID = cf.CaseFeeID")
    sb.AppendLine("  LEFT OUTER JOIN  tblMasterGL mgl ")
    sb.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID")
    sb.AppendLine("  LEFT OUTER JOIN  tblMasterAccount ma")
    sb.AppendLine("    ON mgl.MasterAccountID = ma.MasterAccountID")
    sb.AppendLine("WHERE ")
    sb.AppendLine("  ma.AccountType in ('L','E','R') AND")
    sb.AppendFormat("  cf.CaseFeeID = {0}", CaseFeeID.ToString())
    Return ElvaRo.Conversion.CDecFromObj(_DB.ExecuteScalar(sb.ToString()))
  End Function

  ''' <summary>
  ''' Acts only on a crossing of zero: a positive balance going to 0 marks the fee's compliances
  ''' complete, and 0 going positive marks them incomplete. Both need the fee's compliance type and
  ''' a matching ComplianceType lookup.
  ''' </summary>
  Private Sub CheckCompliances(ByVal pNewValue As Decimal)
    If ParentCollection IsNot Nothing AndAlso TypeOf ParentCollection.ParentItem Is cCase Then
      Dim theCase As cCase = CType(ParentCollection.ParentItem, cCase)
      Dim complianceType As String = String.Empty
      If GlobalClass.Fees.Contains(FeeID) Then complianceType = GlobalClass.Fees(FeeID).ComplianceType
      Dim complianceLookup As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(complianceType, "ComplianceType")
      Select Case AmountOutstanding
        Case Is > 0
          If pNewValue = 0 Then
            If Not String.IsNullOrEmpty(complianceType) AndAlso complianceLookup IsNot Nothing Then theCase.CaseCompliances.MarkCompliancesComplete(ToBaseItem(), complianceLookup)
          End If
        Case 0
          If pNewValue > 0 Then
            If Not String.IsNullOrEmpty(complianceType) AndAlso complianceLookup IsNot Nothing Then theCase.CaseCompliances.MarkCompliancesIncomplete(ToBaseItem(), complianceLookup)
          End If
      End Select
      theCase = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Restitution shared across cases: for each other case on the same restitution, it finds the fee
  ''' with the same restitution and detail IDs and copies paid and outstanding amounts to it, row by
  ''' row and in total. Each other case is opened and closed through the global case cache.
  ''' </summary>
  Public Sub UpdateResponsibleCases()
    Dim caseIDs As List(Of Integer)
    Dim otherCase As cCase
    Dim otherCaseFee As cCaseFee
    Dim otherCfd As cCaseFeeDisbursement
    If RestitutionID > 0 Then
      caseIDs = cCaseCharge.CaseIDsFromRestitutionID(RestitutionID)
      otherCase = Nothing
      otherCaseFee = Nothing
      otherCfd = Nothing
      For Each otherCaseID As Integer In caseIDs
        If otherCaseID <> CaseID Then
          otherCase = GlobalClass.OpenGlobalCase(otherCaseID)
          If otherCase IsNot Nothing Then
            otherCaseFee = otherCase.CaseFees.GetByRestIDandRestDetailID(RestitutionID, RestitutionDetailID)
            If otherCaseFee IsNot Nothing Then
              For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
                otherCfd = otherCaseFee.CaseFeeDisbursements.GetByFeeDisbursementID(cfd.FeeDisbursementID, cCaseFeeDisbursements.eFeeDisbursementIDSeacrhType.ExcludeInterestFeeDisbursementType)
                If otherCfd IsNot Nothing Then
                  otherCfd.AmountPaid = cfd.AmountPaid
                  otherCfd.AmountOutstanding = cfd.AmountOutstanding
                End If
              Next
              otherCaseFee.CaseFeeDisbursements.Save()
              otherCaseFee.AmountPaid = AmountPaid
              otherCaseFee.AmountOutstanding = AmountOutstanding
              If otherCaseFee.RestitutionTotalFee = otherCaseFee.TotalFee Then
                otherCaseFee.RestitutionAmountPaid = AmountPaid
                otherCaseFee.RestitutionAmountOutstanding = AmountOutstanding
              End If
              otherCaseFee.Save()
            End If
          End If
          GlobalClass.CloseGlobalCase(otherCase, False)
          otherCase = Nothing
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Starts a payment preview with nothing applied, so the temporary balance equals the real one.
  ''' </summary>
  Public Sub InitializeTempAmounts()
    _TempAmountPaid = 0
    _TempAmountOutstanding = AmountOutstanding
  End Sub

  Private Sub LoadFee()
    If GlobalClass.Fees.Contains(_FeeID) Then
      _Fee = GlobalClass.Fees(_FeeID)
    Else
      _Fee = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Skips deleted or soft-deleted fees. While nothing is paid and the fee is unassessed, existing
  ''' rows are deleted and rebuilt; otherwise rows are added only when none exist. A definition row
  ''' qualifies when it passes the agency check (the charge's arresting agency or the case agency),
  ''' the jurisdiction check (0, 1 or the case's), and either the effective date window or Active.
  ''' Calculation type 9 is skipped when interest is None, and the amounts are filled by
  ''' Recalculate.
  ''' </summary>
  Public Sub CreateDisbursements(Optional ByVal pdtCompareDate As DateTime = Nothing)
    If IsDeleted OrElse CaseID < 0 Then Exit Sub
    If Fee IsNot Nothing Then
      If Fee.AddBasedOnEffectiveDates Then
        ' The passed date is replaced here, so the argument only matters when no fee is loaded.
        pdtCompareDate = GetCompareValue()
      Else
        pdtCompareDate = DateTime.MinValue
      End If
    End If
    Dim removedExisting As Boolean = False
    If AmountPaid = 0 AndAlso Not Assessed Then
      For i As Integer = CaseFeeDisbursements.Count() - 1 To 0 Step -1
        Dim existingCfd As cCaseFeeDisbursement = CaseFeeDisbursements.Items(i)
        With existingCfd
          .Delete(False)
          .Save()
        End With
      Next
      removedExisting = True
    End If
    If removedExisting OrElse CaseFeeDisbursements.Count() = 0 Then
      If GlobalClass.Fees.Contains(_FeeID) Then
        Dim sourceFee As cFee = GlobalClass.Fees(_FeeID)
        For Each fd As cFeeDisbursement In sourceFee.FeeDisbursements
          If fd.AgencyID > 0 Then
            Dim agencyMatches As Boolean = False
            If CaseCharge IsNot Nothing AndAlso fd.AgencyID = CaseCharge.ArrestingAgencyID Then agencyMatches = True
            If Not agencyMatches AndAlso fd.AgencyID = ParentCaseFees.ParentCase.AgencyID Then agencyMatches = True
            If Not agencyMatches Then Continue For
          End If
          If sourceFee.AddBasedOnEffectiveDates AndAlso pdtCompareDate <> DateTime.MinValue Then
            If pdtCompareDate.Date >= fd.StartEffectiveDate.Date AndAlso pdtCompareDate.Date <= fd.EndEffectiveDate.Date AndAlso (fd.JurisdictionID = 0 OrElse fd.JurisdictionID = 1 OrElse (ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso fd.JurisdictionID = ParentCaseFees.ParentCase.JurisdictionID)) Then
              If fd.FeeCalculationType = 9 AndAlso enumInterestType = eInterestType.None Then Continue For
              Dim newCfd As cCaseFeeDisbursement = CaseFeeDisbursements.CreateNew()
              For Each basedOnItem As FENRIZABaseClassItem In FeeBasedOnItems
                If Not newCfd.FeeBasedOnItems.Contains(basedOnItem) Then newCfd.FeeBasedOnItems.Add(basedOnItem)
              Next
              newCfd.FeeDisbursementID = fd.FeeDisbursementID
              newCfd.FeeCalculationType = fd.FeeCalculationType
              newCfd.FeeDisbursementType = fd.FeeDisbursementType
            End If
          Else
            If fd.Active AndAlso (fd.JurisdictionID = 0 OrElse fd.JurisdictionID = 1 OrElse (ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso fd.JurisdictionID = ParentCaseFees.ParentCase.JurisdictionID)) Then
              If fd.FeeCalculationType = 9 AndAlso enumInterestType = eInterestType.None Then Continue For
              Dim newCfd As cCaseFeeDisbursement = CaseFeeDisbursements.CreateNew()
              For Each basedOnItem As FENRIZABaseClassItem In FeeBasedOnItems
                If Not newCfd.FeeBasedOnItems.Contains(basedOnItem) Then newCfd.FeeBasedOnItems.Add(basedOnItem)
              Next
              newCfd.FeeDisbursementID = fd.FeeDisbursementID
              newCfd.FeeCalculationType = fd.FeeCalculationType
              newCfd.FeeDisbursementType = fd.FeeDisbursementType
            End If
          End If
        Next
        Recalculate(Nothing, "")
      End If
    End If
  End Sub

  ''' <summary>
  ''' Linear membership test on an array of short codes. Example: {1, 5} with 5 gives True.
  ''' </summary>
  Private Shared Function IsContainedIn(ByVal pFeeDisbursementTypes() As Short, ByVal pValue As Short) As Boolean
    Dim found As Boolean
    For Each disbursementType As Short In pFeeDisbursementTypes
      If disbursementType = pValue Then
        found = True
        Exit For
      End If
    Next
    Return found
  End Function

  ''' <summary>
  ''' Runs cFeeCalc over the current rows, optionally limited by pValues on the named field, and
  ''' copies amounts, GL and priorities onto the rows matched by CaseFeeDisbursementID. Calculation
  ''' types 13 and 14 are then set as a percentage of the case's assessed court cost and fine total
  ''' (first argument False for 13, True for 14), taken over all charges when the fee has none. It
  ''' returns whether any calculated amount changed, and only then does it re-total, save and update
  ''' any drawdown.
  ''' </summary>
  Public Function Recalculate(Optional ByVal pValues As List(Of Short) = Nothing, Optional ByVal pCompareFieldName As String = "") As Boolean
    Dim changed As Boolean = False
    ' Pending rows are saved before the calculation, since results are matched back by
    ' CaseFeeDisbursementID.
    CaseFeeDisbursements.Save()
    Dim feeCalc As cFeeCalc
    Dim calcDisb As cFeeCalcDisb
    Dim cfd As cCaseFeeDisbursement
    If ParentCaseFees Is Nothing Then Return changed
    feeCalc = New cFeeCalc(TotalFee, Fee, Me, CaseCharge, ParentCaseFees.ParentCase, FeeBasedOnItems, 0)
    feeCalc.CalculateDisburseAmounts(pValues, pCompareFieldName)
    calcDisb = Nothing
    cfd = Nothing
    Try
      recalculating = True
      For Each key As String In feeCalc.Disbursements.Keys
        calcDisb = feeCalc.Disbursements(key)
        cfd = CaseFeeDisbursements(calcDisb.CaseFeeDisbursementID)
        If cfd IsNot Nothing Then
          With cfd
            If Not changed Then changed = .CalculatedAmount <> calcDisb.CalculatedAmount
            .CalculatedAmount = calcDisb.CalculatedAmount
            .DisburseAmount = calcDisb.CalculatedAmount
            .MasterGLID = calcDisb.FeeDisb.MasterGLID
            .PaymentPriority = calcDisb.FeeDisb.PaymentPriority
            .DisbursementPriority = calcDisb.FeeDisb.DisbursementPriority
          End With
        End If
      Next
      CaseFeeDisbursements.Save()
      For Each cfd In CaseFeeDisbursements.Where(Function(x) x.FeeCalculationType = 13 OrElse x.FeeCalculationType = 14).ToList()
        With cfd
          Select Case .FeeCalculationType
            Case 13
              If ParentCase IsNot Nothing Then
                Dim assessedTotal As Decimal = ParentCase.CaseFees.GetTotalCourtCostAndFineAssessed(False, If(CaseChargeID = 0, -1, CaseChargeID))
                .CalculatedAmount = Math.Round(Fee.FeeDisbursements(cfd.FeeDisbursementID).FeePercentage * assessedTotal, 2, MidpointRounding.AwayFromZero)
                .DisburseAmount = .CalculatedAmount
              End If
              .SetMinMax()
            Case 14
              If ParentCase IsNot Nothing Then
                Dim assessedTotal As Decimal = ParentCase.CaseFees.GetTotalCourtCostAndFineAssessed(True, If(CaseChargeID = 0, -1, CaseChargeID))
                .CalculatedAmount = Math.Round(Fee.FeeDisbursements(cfd.FeeDisbursementID).FeePercentage * assessedTotal, 2, MidpointRounding.AwayFromZero)
                .DisburseAmount = .CalculatedAmount
              End If
              .SetMinMax()
          End Select
        End With
      Next
    Finally
      recalculating = False
    End Try
    calcDisb = Nothing
    cfd = Nothing
    feeCalc.Dispose()
    If changed Then
      SetTotalFee()
      SetAmountOutstanding()
      CaseFeeDisbursements.Save()
      Save()
      UpdateDrawDownTransaction()
    End If
    Return changed
  End Function

  ''' <summary>
  ''' Remainder of the total after every row except disbursement types 1 and 5. Example: total 200,
  ''' type-6 rows 50 and other rows 30 give 120.
  ''' </summary>
  Public Function CalculateCaseFeeDisbursementsLeftOver() As Decimal
    Dim cfd As cCaseFeeDisbursement = Nothing
    Dim fixedTotal As Decimal = 0
    Dim otherTotal As Decimal = 0
    For Each cfd In CaseFeeDisbursements
      If GlobalClass.Fees(FeeID).FeeDisbursements.Contains(cfd.FeeDisbursementID) Then
        Select Case GlobalClass.Fees(FeeID).FeeDisbursements(cfd.FeeDisbursementID).FeeDisbursementType
          Case 6
            fixedTotal = fixedTotal + cfd.CalculatedAmount
          Case 1, 5
          Case Else
            otherTotal = otherTotal + cfd.CalculatedAmount
        End Select
      End If
    Next
    Return TotalFee - (fixedTotal + otherTotal)
  End Function

  ''' <summary>
  ''' Backs a fine out of a remainder that also has to cover the type-5 row's percentage of it.
  ''' Example: 110 with 0.10 gives 110 / 1.10 = 100. The Boolean is False when no type-5 row exists.
  ''' </summary>
  Public Function CalculateFineAmountFromLeftOver(ByVal leftOver As Decimal) As KeyValuePair(Of Boolean, Decimal)
    Dim cfd As cCaseFeeDisbursement = Nothing
    For Each cfd In CaseFeeDisbursements
      If GlobalClass.Fees(FeeID).FeeDisbursements.Contains(cfd.FeeDisbursementID) Then
        If GlobalClass.Fees(FeeID).FeeDisbursements(cfd.FeeDisbursementID).FeeDisbursementType = 5 Then
          Return New KeyValuePair(Of Boolean, Decimal)(True, leftOver / (1 + GlobalClass.Fees(FeeID).FeeDisbursements(cfd.FeeDisbursementID).FeePercentage))
        End If
      End If
    Next
    Return New KeyValuePair(Of Boolean, Decimal)(False, 0D)
  End Function

  ''' <summary>
  ''' For fine fees only, derives BaseFineAmount from the total. The remainder after other rows is
  ''' grossed down through the type-5 percentage when there is such a row, used as is when there is
  ''' not, and the fine is zeroed when the remainder is not positive. Type-1 rows are then
  ''' recalculated, and CalcMode is FromTotalFee only for the duration.
  ''' </summary>
  Public Sub CalculateFineAmount()
    Try
      If Fee.FeeType <> 1 Then Exit Sub
      _CalcMode = CalculationMode.FromTotalFee
      Dim fineCalculated As Boolean = False
      Dim remaining As Decimal = CalculateCaseFeeDisbursementsLeftOver()
      LeftOver = remaining
      If remaining > 0 Then
        Dim fineResult As KeyValuePair(Of Boolean, Decimal) = CalculateFineAmountFromLeftOver(remaining)
        If fineResult.Key Then
          BaseFineAmount = Math.Round(fineResult.Value, 2, MidpointRounding.AwayFromZero)
          Save()
          fineCalculated = True
        End If
      ElseIf remaining <= 0 AndAlso BaseFineAmount > 0 Then
        BaseFineAmount = 0
      End If
      If remaining > 0 AndAlso Not fineCalculated Then BaseFineAmount = Math.Round(remaining, 2, MidpointRounding.AwayFromZero)
      If BaseFineAmount > 0 Then
        Dim disbursementTypes As New List(Of Short)
        disbursementTypes.Add(1)
        Recalculate(disbursementTypes, "FeeDisbursementType")
      End If
    Finally
      _CalcMode = CalculationMode.Normal
    End Try
  End Sub

  ''' <summary>
  ''' Sums DisburseAmount of all rows except calculation type 9 into TotalFee with
  ''' mbUpdatingTotalFee set. It refreshes the charge's costs unless a disbursement is being waived,
  ''' then updates both balances. It does nothing while Recalculate is copying amounts.
  ''' </summary>
  Public Sub SetTotalFee()
    If recalculating Then Exit Sub
    Dim total As Decimal = 0
    Dim cfd As cCaseFeeDisbursement = Nothing
    For i As Integer = 0 To CaseFeeDisbursements.Count() - 1
      cfd = CaseFeeDisbursements.Items(i)
      If cfd.FeeCalculationType <> 9 Then total = total + cfd.DisburseAmount
    Next
    mbUpdatingTotalFee = True
    TotalFee = total
    If CaseChargeID > 0 Then
      If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso Not WaivingFeeDisbursement Then
        Dim charge As cCaseCharge = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID)
        If charge IsNot Nothing Then charge.UpdateCourtCostsAndFine()
      End If
    End If
    SetAmountOutstanding()
    SetRestitutionAmountOutstanding()
    mbUpdatingTotalFee = False
  End Sub

  ''' <summary>
  ''' Balance is principal left plus interest left, minus waived. Example: total 100, paid 30,
  ''' interest accrued 5, interest paid 2, waived 10 gives 70 + 3 - 10 = 63.
  ''' </summary>
  Public Sub SetAmountOutstanding()
    AmountOutstanding = (TotalFee - AmountPaid) + (InterestAccrued - InterestPaid) - WaivedAmount
  End Sub

  ''' <summary>
  ''' Only the court types' restitution fees carry a restitution balance; any other fee is forced to
  ''' 0.
  ''' </summary>
  Public Sub SetRestitutionAmountOutstanding()
    If GlobalClass.CourtTypes.IsRestitutionFee(FeeID) Then
      RestitutionAmountOutstanding = RestitutionTotalFee - RestitutionAmountPaid - WaivedAmount
    Else
      RestitutionAmountOutstanding = 0
    End If
  End Sub

  ''' <summary>
  ''' A change in the restitution total is passed to the fee's payment plan as old minus new.
  ''' Example: 500 to 450 sends 50, which UpdatePaymentPlan takes off the plan.
  ''' </summary>
  Public Overrides Property RestitutionTotalFee() As Decimal
    Get
      Return MyBase.RestitutionTotalFee
    End Get
    Set(ByVal value As Decimal)
      Dim difference As Decimal = MyBase.RestitutionTotalFee - value
      MyBase.RestitutionTotalFee = value
      If Not _bSuppressDirty Then
        If PaymentPlanID > 0 AndAlso difference <> 0 Then UpdatePaymentPlan(PaymentPlanID, difference)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Recalculates only the listed calculation types, leaving the others as they are. It then
  ''' re-totals only if an amount changed.
  ''' </summary>
  Public Sub UpdateBaseAmountDisbursements()
    Dim changed As Boolean = False
    Dim calculationTypes As New List(Of Short)
    calculationTypes.Add(2)
    calculationTypes.Add(3)
    calculationTypes.Add(6)
    calculationTypes.Add(7)
    calculationTypes.Add(8)
    calculationTypes.Add(10)
    calculationTypes.Add(11)
    calculationTypes.Add(12)
    calculationTypes.Add(13)
    calculationTypes.Add(14)
    changed = Recalculate(calculationTypes, "FeeCalculationType")
    If changed Then
      SetTotalFee()
      SetAmountOutstanding()
    End If
  End Sub

  ''' <summary>
  ''' Only allowed before any payment. It deletes every row, always taking the first as rows drop
  ''' out, and rebuilds them for the current compare date.
  ''' </summary>
  Public Sub UpdateJurisdictionDisbursements()
    If AmountPaid > 0 Then Exit Sub
    Dim cfd As cCaseFeeDisbursement = Nothing
    Dim lastIndex As Integer = CaseFeeDisbursements.Count() - 1
    Dim i As Integer
    For i = lastIndex To 0 Step -1
      cfd = CaseFeeDisbursements.Items(0)
      cfd.Delete(True)
    Next
    CreateDisbursements(GetCompareValue())
    RaiseEvent CaseFeeChanged()
    RaiseEvent CaseFeeDoneChanging(Me)
  End Sub

  ''' <summary>
  ''' Copies paid and outstanding amounts by position after sorting both fees by Priority. The two
  ''' fees must have the same FeeID and matching rows for the pairing to line up.
  ''' </summary>
  Public Sub SetPassedCaseFeeDisburementsEqualToMyCaseFeeDisbursements(ByVal pcCaseFee As cCaseFee)
    If pcCaseFee.FeeID <> FeeID Then Exit Sub
    CaseFeeDisbursements.Sort("Priority")
    pcCaseFee.CaseFeeDisbursements.Sort("Priority")
    For i As Integer = 0 To CaseFeeDisbursements.Count() - 1
      With CaseFeeDisbursements.InnerList(i)
        Dim otherCfd As cCaseFeeDisbursement = pcCaseFee.CaseFeeDisbursements.InnerList(i)
        otherCfd.AmountPaid = .AmountPaid
        otherCfd.AmountOutstanding = .AmountOutstanding
      End With
    Next
    pcCaseFee.CaseFeeDisbursements.Save()
  End Sub

  ''' <summary>
  ''' The amount goes to the named row, the fee's paid total and its balance; restitution fees also
  ''' update their restitution paid amount and balance.
  ''' </summary>
  Public Sub ApplyAmount(ByVal pAmount As Decimal, ByVal piCaseFeeDisbursementID As Integer)
    CaseFeeDisbursements(piCaseFeeDisbursementID).ApplyAmount(pAmount)
    AmountPaid = AmountPaid + pAmount
    SetAmountOutstanding()
    If GlobalClass.CourtTypes.IsRestitutionFee(FeeID) Then
      RestitutionAmountPaid = RestitutionAmountPaid + pAmount
      SetRestitutionAmountOutstanding()
    End If
  End Sub

  Public Function GetCalculatedTotalFee() As Decimal
    Dim total As Decimal = 0
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      total = total + cfd.CalculatedAmount
    Next
    Return total
  End Function

  Public Function GetDisburseTotalFee() As Decimal
    Dim total As Decimal = 0
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      total = total + cfd.DisburseAmount
    Next
    Return total
  End Function

  ''' <summary>
  ''' Fine left after deducting fixed-base rows (type 6) and fine-percentage rows (type 11).
  ''' Example: fine 100, a type-6 base of 10 and a type-11 rate of 0.05 give 100 - 15 = 85. The
  ''' result is 0 if the deductions exceed the fine.
  ''' </summary>
  Public Function AdjustedBaseFineAmount() As Decimal
    Dim deductions As Decimal = 0
    Dim fd As cFeeDisbursement = Nothing
    Dim baseItem As FENRIZABaseClassItem = Nothing
    If CaseCharge IsNot Nothing Then baseItem = CaseCharge.ToBaseItem()
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      If GlobalClass.Fees(FeeID).FeeDisbursements.Contains(cfd.FeeDisbursementID) Then
        fd = GlobalClass.Fees(FeeID).FeeDisbursements(cfd.FeeDisbursementID)
        If fd.FeeCalculationType = 6 Then
          deductions = deductions + fd.GetFeeBaseAmount(baseItem)
        ElseIf fd.FeeCalculationType = 11 Then
          deductions = deductions + Math.Round(BaseFineAmount * fd.FeePercentage, 2, MidpointRounding.AwayFromZero)
        End If
      End If
    Next
    If BaseFineAmount = 0 Then
      Return 0D
    ElseIf BaseFineAmount < deductions Then
      Return 0D
    Else
      Return BaseFineAmount - deductions
    End If
  End Function

  Public Function CountFeeCalc7FeeDisbursements() As Integer
    Dim calc7Count As Integer = 0
    Dim fd As cFeeDisbursement = Nothing
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      If GlobalClass.Fees(FeeID).FeeDisbursements.Contains(cfd.FeeDisbursementID) Then
        fd = GlobalClass.Fees(FeeID).FeeDisbursements(cfd.FeeDisbursementID)
        If fd.FeeCalculationType = 7 Then calc7Count += 1
      End If
    Next
    Return calc7Count
  End Function

  ''' <summary>
  ''' Refreshes each row's waived amounts from the waive records, then the fee totals and balances,
  ''' and saves. The payment plan check must run before WaivedAmount is overwritten, because it
  ''' compares the new waive total with the old stored one.
  ''' </summary>
  Public Sub SetWaivedAmount()
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      cfd.WaivedAmount = CaseFeeWaives.AmountWaivedPerCaseFeeDisb(cfd.ID)
      cfd.WaiveAmount_Article5 = CaseFeeWaives.AmountWaived_Article5PerCaseFeeDisb(cfd.ID)
      cfd.SetAmountOutstanding()
    Next
    CheckToUpdatePaymentPlanForWaives()
    WaivedAmount = CaseFeeWaives.TotalAmountWaived()
    WaivedAmount_Article5 = CaseFeeWaives.TotalAmountWaived_Article5()
    SetAmountOutstanding()
    SetRestitutionAmountOutstanding()
    Save()
  End Sub

  ''' <summary>
  ''' Pushes a change in the waived total to payment plans. The whole amount goes to the fee's own
  ''' plan, or otherwise it is split by each plan link's percentage. Example: a difference of 100
  ''' over links at 60% and 30% gives 60 and 30, and the remaining positive 10 is added to the first
  ''' plan, making 70.
  ''' </summary>
  Private Sub CheckToUpdatePaymentPlanForWaives()
    Dim totalWaived As Decimal = CaseFeeWaives.TotalAmountWaived()
    Dim difference As Decimal
    Dim planAmounts As Dictionary(Of Integer, Decimal)
    Dim remaining As Decimal
    Dim planCaseFees As List(Of cPaymentPlanCaseFee)
    Dim share As Decimal
    Dim firstPlanID As Integer
    If totalWaived <> WaivedAmount AndAlso totalWaived - WaivedAmount <> 0 Then
      difference = totalWaived - WaivedAmount
      planAmounts = New Dictionary(Of Integer, Decimal)
      If PaymentPlanID > 0 Then
        planAmounts.Add(PaymentPlanID, difference)
      ElseIf HasPaymentPlanCaseFees() Then
        remaining = difference
        If ParentCase IsNot Nothing AndAlso ParentCase.PaymentPlans IsNot Nothing Then
          planCaseFees = ParentCase.PaymentPlans.SelectMany(Function(x) x.PaymentPlanCaseFees).Where(Function(x) x.CaseFeeID = CaseFeeID).ToList()
          For Each planCaseFee As cPaymentPlanCaseFee In planCaseFees
            share = difference * planCaseFee.Percentage * 0.01D
            planAmounts.Add(planCaseFee.PaymentPlanID, share)
            remaining = remaining - share
          Next
          If planAmounts.Count > 0 AndAlso remaining > 0 Then
            firstPlanID = planAmounts.ElementAt(0).Key
            planAmounts(firstPlanID) = planAmounts(firstPlanID) + remaining
          End If
        End If
      End If
      For Each planAmount As KeyValuePair(Of Integer, Decimal) In planAmounts
        If planAmount.Key > 0 Then UpdatePaymentPlan(planAmount.Key, planAmount.Value)
      Next
    End If
  End Sub

  ''' <summary>
  ''' A positive amount lowers the plan total, its schedules and this fee's plan link. A negative
  ''' amount adds its absolute value back to the schedules.
  ''' </summary>
  Private Sub UpdatePaymentPlan(ByVal targetPaymentPlanID As Integer, ByVal amount As Decimal)
    Using plan As New cPaymentPlan(GlobalClass.Database, GlobalClass)
      If plan.Load(targetPaymentPlanID) > 0 Then
        plan.TotalAmount -= amount
        If amount > 0 Then
          plan.PaymentPlanSchedules.RemoveAmount(amount)
        Else
          plan.PaymentPlanSchedules.AddAmount(Math.Abs(amount), plan.PaymentPlanID)
        End If
        If plan.PaymentPlanCaseFees IsNot Nothing Then
          Dim planCaseFee As cPaymentPlanCaseFee = plan.PaymentPlanCaseFees.FirstOrDefault(Function(x) x.CaseFeeID = CaseFeeID)
          If planCaseFee IsNot Nothing Then
            planCaseFee.TotalAmount -= amount
          End If
        End If
        plan.Save()
      End If
    End Using
  End Sub

  ''' <summary>
  ''' The reason code must match a configured waive reason. Unwaiving undoes the waive record for
  ''' that reason, while waiving creates one for the full TotalFee dated today; either way the fee
  ''' is saved and both events fire.
  ''' </summary>
  Public Sub WaiveAllDisbursements(ByVal WaivedReason As String, Optional ByVal UnWaive As Boolean = False, Optional ByVal includeInterest As Boolean = True)
    If GlobalClass.WaiveReasons.GetByCode(WaivedReason) IsNot Nothing Then
      Dim waive As cCaseFeeWaive = Nothing
      If UnWaive Then
        waive = CaseFeeWaives.FindWaivedRecord(GlobalClass.WaiveReasons.GetByCode(WaivedReason).WaiveReasonID)
        If waive IsNot Nothing Then waive.UndoWaive(False)
      Else
        waive = AddWaiveRecord(GlobalClass.WaiveReasons.GetByCode(WaivedReason).WaiveReasonID, _DB.GetCurrentDateTime().Date, TotalFee, False)
      End If
      Save()
      RaiseEvent CaseFeeChanged()
      RaiseEvent CaseFeeDoneChanging(Me)
    End If
  End Sub

  ''' <summary>
  ''' Accrues up to now only while a balance exists. AddingInterest is held for the duration so the
  ''' TotalFee handler does not rescale accruals.
  ''' </summary>
  Public Function ApplyInterest() As Boolean
    Dim accrued As Boolean = False
    Try
      AddingInterest = True
      If AmountOutstanding > 0 Then accrued = CaseFeeInterests.AccrueInterest(Me, _DB.GetCurrentDateTime())
    Finally
      AddingInterest = False
    End Try
    Return accrued
  End Function

  ''' <summary>
  ''' Sum of AmountPaid over all transaction lines of this fee.
  ''' </summary>
  Public Function RestitutionAmountPaidByCase() As Decimal
    Return ElvaRo.Conversion.CDecFromObj(GlobalClass.Database.ExecuteScalar("SELECT SUM(AmountPaid) FROM tblTransactionDetail WITH (NOLOCK) WHERE CaseFeeID=" & CaseFeeID.ToString()))
  End Function

  ''' <summary>
  ''' Adds the fee's school election row once: it is skipped when the definition has none or the fee
  ''' already has a calculation-type-12 row. The new row is saved immediately.
  ''' </summary>
  Public Sub AddSchoolElectionDisbursement()
    If Fee.HasSchoolElectionDisbursement AndAlso Not HasSchoolElectionDisbursement Then
      Dim newCfd As cCaseFeeDisbursement = CaseFeeDisbursements.CreateNew()
      Dim schoolDisbursement As cFeeDisbursement = Fee.SchoolElectionFeeDisbursement
      With newCfd
        .FeeDisbursementID = schoolDisbursement.FeeDisbursementID
        .MasterGLID = schoolDisbursement.MasterGLID
        .FeeCalculationType = schoolDisbursement.FeeCalculationType
        .FeeDisbursementType = schoolDisbursement.FeeDisbursementType
        .PaymentPriority = schoolDisbursement.PaymentPriority
        .DisbursementPriority = schoolDisbursement.DisbursementPriority
        .Save()
      End With
    End If
  End Sub

  Public Sub UpdateComplianceRequiredAmounts(ByVal pAmount As Decimal, Optional ByVal comment As String = "")
    If TotalFee > 0 AndAlso ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then ParentCaseFees.ParentCase.CaseCompliances.UpdateAmountsPaid(Me, pAmount, comment)
  End Sub

  ''' <summary>
  ''' Once an assessed, nonzero fee changes balance and the whole case's assessed balance is 0, all
  ''' of the case's compliances are marked complete.
  ''' </summary>
  Private Sub cCaseFee_AmountOutstandingChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.AmountOutstandingChanged
    If Assessed AndAlso TotalFee > 0 AndAlso ParentCase IsNot Nothing AndAlso ParentCase.TotalAssessedAmountOutstanding = 0 Then ParentCase.CaseCompliances.MarkCaseCompliancesComplete()
  End Sub

  ''' <summary>
  ''' Keeps derived fields in step with removed children. Removing a saved waive recomputes the
  ''' waived totals, removing an accrual recomputes the interest totals, and removing the lien
  ''' interest, or the last one, clears the lien date and percentage.
  ''' </summary>
  Private Sub cCaseFee_ChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs) Handles MyBase.ChildRemoved
    If TypeOf e.ItemRemoved Is cCaseFeeWaive Then
      If e.ItemRemoved.ID > 0 Then SetWaivedAmount()
    End If
    If TypeOf e.ItemRemoved Is cCaseFeeInterestAccrual Then SetInterestFields()
    If TypeOf e.ItemRemoved Is cCaseFeeInterest Then
      Dim removedInterest As cCaseFeeInterest = CType(e.ItemRemoved, cCaseFeeInterest)
      If removedInterest.InterestType IsNot Nothing AndAlso removedInterest.InterestType.Lien AndAlso (CaseFeeInterests.GetLienInterest() Is Nothing OrElse CaseFeeInterests.GetLienInterest() Is removedInterest) Then
        LienDate = DateTime.MinValue
        LienPercentage = 0
      End If
    End If
  End Sub

  ''' <summary>
  ''' Every access stamps this fee's FeeID on the collection and its rows, so rows added since the
  ''' last access carry the current fee.
  ''' </summary>
  Public Overrides ReadOnly Property CaseFeeDisbursements() As cCaseFeeDisbursements
    Get
      For Each cfd As cCaseFeeDisbursement In MyBase.CaseFeeDisbursements
        cfd.MemoryFeeID = FeeID
      Next
      MyBase.CaseFeeDisbursements.MemoryFeeID = FeeID
      Return MyBase.CaseFeeDisbursements
    End Get
  End Property

  ''' <summary>
  ''' For saved waives, interest accruals are adjusted from the waive date onward and the waive
  ''' totals are recomputed. Saved accruals refresh the interest fields, and a saved lien interest
  ''' sets the lien rate as of today and the lien start date. New rows get the fee's ID stamped.
  ''' </summary>
  Private Sub cCaseFee_ChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Handles MyBase.ChildAdded
    If TypeOf e.ItemAdded Is cCaseFeeWaive Then
      If e.ItemAdded.ID > 0 Then
        Dim waive As cCaseFeeWaive = CType(e.ItemAdded, cCaseFeeWaive)
        CaseFeeInterests.AdjustAccrualsPerPrincipal(waive.WaiveAmount, waive.WaiveDate, DateTime.MaxValue)
        SetWaivedAmount()
        waive = Nothing
      End If
    End If
    If TypeOf e.ItemAdded Is cCaseFeeInterestAccrual Then
      If e.ItemAdded.ID > 0 Then SetInterestFields()
    End If
    If TypeOf e.ItemAdded Is cCaseFeeInterest Then
      If e.ItemAdded.ID > 0 Then
        Dim addedInterest As cCaseFeeInterest = CType(e.ItemAdded, cCaseFeeInterest)
        If addedInterest.InterestType.Lien Then
          LienPercentage = addedInterest.GetPercentageRateByDate(GlobalClass.Database.GetCurrentDateTime())
          LienDate = addedInterest.InterestStartDate
        End If
        addedInterest = Nothing
      End If
    End If
    If TypeOf e.ItemAdded Is cCaseFeeDisbursement Then CType(e.ItemAdded, cCaseFeeDisbursement).MemoryFeeID = FeeID
  End Sub

  ''' <summary>
  ''' When a new waive is first saved, principal drops by the waive amount from the waive date
  ''' onward, so accruals are reduced by that amount.
  ''' </summary>
  Private Sub cCaseFee_NewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Handles MyBase.NewChildSaved
    If TypeOf e.ItemAdded Is cCaseFeeWaive Then
      Dim waive As cCaseFeeWaive = CType(e.ItemAdded, cCaseFeeWaive)
      CaseFeeInterests.AdjustAccrualsPerPrincipal(-1 * waive.WaiveAmount, waive.WaiveDate, DateTime.MaxValue)
      SetWaivedAmount()
      waive = Nothing
    End If
    If TypeOf e.ItemAdded Is cCaseFeeInterest Then
      Dim addedInterest As cCaseFeeInterest = CType(e.ItemAdded, cCaseFeeInterest)
      If addedInterest.InterestType.Lien Then
        LienPercentage = addedInterest.GetPercentageRateByDate(GlobalClass.Database.GetCurrentDateTime())
        LienDate = addedInterest.InterestStartDate
      End If
    End If
  End Sub

  ''' <summary>
  ''' A changed waive amount shifts accruals by the old amount minus the new one from the waive date
  ''' on. Example: 50 to 30 adds 20 back to principal. Moving the waive date later raises principal
  ''' between the old and new dates, moving it earlier lowers it, and the waive is saved. A rate or
  ''' start change on a lien interest not tied to a case lien refreshes the lien fields.
  ''' </summary>
  Private Sub cCaseFee_ChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs) Handles MyBase.ChildChanged
    If Not e.Item.IsDisposed Then
      If TypeOf e.Item Is cCaseFeeWaive Then
        Dim waive As cCaseFeeWaive = CType(e.Item, cCaseFeeWaive)
        If waive.ID > 0 Then
          Select Case e.PropertyName
            Case "WaiveAmount"
              Dim originalAmount As Decimal = ElvaRo.Conversion.CDecFromObj(waive.GetFieldOriginalValue("WaiveAmount"))
              SetWaivedAmount()
              If originalAmount <> waive.WaiveAmount Then CaseFeeInterests.AdjustAccrualsPerPrincipal(originalAmount - waive.WaiveAmount, waive.WaiveDate, DateTime.MaxValue)
            Case "WaivedReason"
            Case "WaiveDate"
              Dim originalDate As DateTime = ElvaRo.Conversion.CDateFromObj(waive.GetFieldOriginalValue("WaiveDate"))
              If originalDate <> DateTime.MinValue Then
                If originalDate < waive.WaiveDate Then
                  CaseFeeInterests.AdjustAccrualsPerPrincipal(waive.WaiveAmount, originalDate, waive.WaiveDate)
                ElseIf originalDate > waive.WaiveDate Then
                  CaseFeeInterests.AdjustAccrualsPerPrincipal(-1 * waive.WaiveAmount, waive.WaiveDate, originalDate)
                End If
                waive.Save()
              End If
            Case "UnWaiveDate"
          End Select
          waive = Nothing
        End If
      End If
    End If
    If TypeOf e.Item Is cCaseFeeInterestAccrual Then
      Select Case e.PropertyName
        Case "AddInterestComplete"
          SetInterestFields()
      End Select
    End If
    If TypeOf e.Item Is cCaseFeeInterest Then
      Select Case e.PropertyName
        Case "InterestStartDate", "PercentageRate"
          Dim changedInterest As cCaseFeeInterest = CType(e.Item, cCaseFeeInterest)
          Dim lienInterest As cCaseFeeInterest = CaseFeeInterests.GetLienInterest()
          If lienInterest Is changedInterest AndAlso changedInterest.CaseLienID = 0 Then
            LienPercentage = changedInterest.GetPercentageRateByDate(GlobalClass.Database.GetCurrentDateTime())
            LienDate = changedInterest.InterestStartDate
          End If
          changedInterest = Nothing
          lienInterest = Nothing
      End Select
    End If
  End Sub

  ''' <summary>
  ''' When a due date is set and the fee has a compliance type but no compliance yet, one is created
  ''' and saved for this fee and charge, required by that date.
  ''' </summary>
  Private Sub DueDate_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.DueDateChanged
    If DueDate = DateTime.MinValue Then Exit Sub
    Dim theCase As cCase = ParentCaseFees.ParentCase
    Dim compliance As cCaseCompliance = CaseCompliance
    If Fee IsNot Nothing AndAlso Fee.ComplianceType <> String.Empty Then
      If compliance Is Nothing Then
        compliance = theCase.CaseCompliances.CreateNew()
        With compliance
          .CaseFeeID = CaseFeeID
          .CaseChargeID = CaseChargeID
          .ComplianceType = Fee.ComplianceType
          .RequiredBy = DueDate
          .Save()
        End With
      End If
    End If
    compliance = Nothing
  End Sub

  ''' <summary>
  ''' Assessing without an effective date sets one. A total change rescales accruals over all dates
  ''' by new minus old, except while interest is being applied or when the original total was 0.
  ''' </summary>
  Private Sub cCaseFee_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
    If Not SuppressDirty Then
      Select Case e.PropertyName
        Case "Assessed"
          If Assessed AndAlso EffectiveDate = DateTime.MinValue Then SetEffectiveDate()
        Case "TotalFee"
          If Not AddingInterest Then
            Dim originalTotalFee As Decimal = ElvaRo.Conversion.CDecFromObj(MyBase.GetFieldOriginalValue("TotalFee"))
            If originalTotalFee <> 0 Then CaseFeeInterests.AdjustAccrualsPerPrincipal(TotalFee - originalTotalFee, DateTime.MinValue, DateTime.MaxValue)
          End If
      End Select
    End If
  End Sub

  ''' <summary>
  ''' Same date rules as SetEffectiveDate but without assigning anything. "OffenseDate" uses the
  ''' fee's charge or the first charge. "SentenceEffectiveDate" falls back to the last nonempty date
  ''' in prosecutor sequence. Any other text is parsed as a date, and the current time is used when
  ''' parsing fails.
  ''' </summary>
  Public Function PreviewEffectiveDate() As DateTime
    Dim dateSource As String = If(Not String.IsNullOrEmpty(Fee.DefaultEffectiveDate), Fee.DefaultEffectiveDate, Fee.EffectiveDateCompareField)
    Dim previewDate As DateTime = GlobalClass.Database.GetCurrentDateTime()
    Select Case dateSource
      Case "OffenseDate"
        If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Count() > 0 Then
          If CaseChargeID > 0 AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
            previewDate = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).OffenseDate
          Else
            previewDate = ParentCaseFees.ParentCase.CaseCharges.Items(0).OffenseDate
          End If
        End If
      Case "SentenceEffectiveDate"
        If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Count() > 0 Then
          If CaseChargeID > 0 AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) AndAlso ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).SentenceEffectiveDate <> DateTime.MinValue Then
            previewDate = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).SentenceEffectiveDate
          Else
            ParentCaseFees.ParentCase.CaseCharges.Sort("ProsecutorSequenceNumber")
            For Each cc As cCaseCharge In ParentCaseFees.ParentCase.CaseCharges
              If cc.SentenceEffectiveDate <> DateTime.MinValue Then previewDate = cc.SentenceEffectiveDate
            Next
          End If
        End If
      Case "CaseOpenDate"
        If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then previewDate = ParentCaseFees.ParentCase.CaseOpenDate
      Case Else
        Dim parsedDate As DateTime
        If DateTime.TryParse(dateSource, parsedDate) Then previewDate = parsedDate
    End Select
    Return previewDate
  End Function

  ''' <summary>
  ''' Picks the date source from the fee's DefaultEffectiveDate, else its compare field, else
  ''' "Today". Unknown or unparsable sources such as "Today" end in the current database time.
  ''' </summary>
  Public Sub SetEffectiveDate()
    Dim dateSource As String = String.Empty
    If Fee Is Nothing Then
      dateSource = "Today"
    Else
      dateSource = If(Not String.IsNullOrEmpty(Fee.DefaultEffectiveDate), Fee.DefaultEffectiveDate, Fee.EffectiveDateCompareField)
    End If
    Select Case dateSource
      Case "OffenseDate"
        If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Count() > 0 Then
          If CaseChargeID > 0 AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) Then
            EffectiveDate = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).OffenseDate
          Else
            EffectiveDate = ParentCaseFees.ParentCase.CaseCharges.Items(0).OffenseDate
          End If
        End If
      Case "SentenceEffectiveDate"
        If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges IsNot Nothing AndAlso ParentCaseFees.ParentCase.CaseCharges.Count() > 0 Then
          If CaseChargeID > 0 AndAlso ParentCaseFees.ParentCase.CaseCharges.Contains(CaseChargeID) AndAlso ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).SentenceEffectiveDate <> DateTime.MinValue Then
            EffectiveDate = ParentCaseFees.ParentCase.CaseCharges(CaseChargeID).SentenceEffectiveDate
          Else
            ParentCaseFees.ParentCase.CaseCharges.Sort("ProsecutorSequenceNumber")
            For Each cc As cCaseCharge In ParentCaseFees.ParentCase.CaseCharges
              If cc.SentenceEffectiveDate <> DateTime.MinValue Then EffectiveDate = cc.SentenceEffectiveDate
            Next
          End If
        End If
      Case "CaseOpenDate"
        If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then EffectiveDate = ParentCaseFees.ParentCase.CaseOpenDate
      Case Else
        Dim parsedDate As DateTime
        If DateTime.TryParse(dateSource, parsedDate) Then
          EffectiveDate = parsedDate
        Else
          EffectiveDate = GlobalClass.Database.GetCurrentDateTime()
        End If
    End Select
  End Sub

  ''' <summary>
  ''' A new effective date recomputes the due date from the court type's default compliance days,
  ''' counted from the effective date.
  ''' </summary>
  Private Sub cCaseFee_EffectiveDateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.EffectiveDateChanged
    If EffectiveDate <> DateTime.MinValue AndAlso ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then
      Dim courtTypeFee As cCourtTypeFee = GlobalClass.CourtTypeFees.GetByCourtTypeIDFeeID(ParentCaseFees.ParentCase.CourtTypeID, FeeID)
      If courtTypeFee IsNot Nothing Then
        If courtTypeFee.DefaultComplianceDays > 0 Then
          Dim calculatedDueDate As DateTime = CalculateDueDate(EffectiveDate, courtTypeFee.DefaultComplianceDays, GlobalClass, -1, -1)
          DueDate = calculatedDueDate
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Moves a date forward by appendDays. Whether holidays and weekends are handled at all is
  ''' decided by the global default settings, not by the passed arguments: when both settings are 0
  ''' or above 2, plain calendar days are added. Otherwise mode 1 counts skipped days against
  ''' appendDays and mode 2 does not. Example, weekend mode 2, no holidays: Friday plus 3 gives
  ''' Wednesday. With mode 1 it gives Monday.
  ''' </summary>
  Public Shared Function CalculateDueDate(ByVal initialDate As DateTime, ByVal appendDays As Integer, ByVal targetGlobal As cGlobal, Optional ByVal excludeHolidays As Integer = -1, Optional ByVal excludeWeekends As Integer = -1) As DateTime
    If appendDays > 0 AndAlso targetGlobal IsNot Nothing Then
      If excludeHolidays = -1 Then excludeHolidays = targetGlobal.Settings.DefaultExcludeHolidays
      If excludeWeekends = -1 Then excludeWeekends = targetGlobal.Settings.DefaultExcludeWeekends
      If (targetGlobal.Settings.DefaultExcludeHolidays = 0 OrElse targetGlobal.Settings.DefaultExcludeHolidays > 2) AndAlso (targetGlobal.Settings.DefaultExcludeWeekends = 0 OrElse targetGlobal.Settings.DefaultExcludeWeekends > 2) Then
        initialDate = initialDate.AddDays(appendDays)
      Else
        Do
          initialDate = CalculateDueDateHolidays(initialDate, appendDays, targetGlobal, excludeHolidays)
          initialDate = CalculateDueDateWeekend(initialDate, appendDays, targetGlobal, excludeHolidays, excludeWeekends)
          If appendDays > 0 Then
            initialDate = initialDate.AddDays(1)
            appendDays -= 1
          Else
            Exit Do
          End If
        Loop
      End If
    End If
    Return initialDate
  End Function

  ''' <summary>
  ''' Steps past consecutive holidays. Mode 1 also spends appendDays on each skipped day, which is
  ''' why it is passed ByRef.
  ''' </summary>
  Private Shared Function CalculateDueDateHolidays(ByVal initialDate As DateTime, ByRef appendDays As Integer, ByVal targetGlobal As cGlobal, Optional ByVal excludeHolidays As Integer = -1) As DateTime
    If excludeHolidays = -1 Then excludeHolidays = targetGlobal.Settings.DefaultExcludeHolidays
    Select Case excludeHolidays
      Case 1
        While targetGlobal.Holidays.GetByHolidayDate(initialDate) IsNot Nothing
          initialDate = initialDate.AddDays(1)
          appendDays -= 1
        End While
      Case 2
        While targetGlobal.Holidays.GetByHolidayDate(initialDate) IsNot Nothing
          initialDate = initialDate.AddDays(1)
        End While
    End Select
    Return initialDate
  End Function

  ''' <summary>
  ''' Steps past weekend days, checking for holidays after each step. Mode 1 spends appendDays on
  ''' each skipped day, and mode 2 skips them for free.
  ''' </summary>
  Private Shared Function CalculateDueDateWeekend(ByVal initialDate As DateTime, ByRef appendDays As Integer, ByVal targetGlobal As cGlobal, Optional ByVal excludeHolidays As Integer = -1, Optional ByVal excludeWeekends As Integer = -1) As DateTime
    If excludeHolidays = -1 Then excludeHolidays = targetGlobal.Settings.DefaultExcludeHolidays
    If excludeWeekends = -1 Then excludeWeekends = targetGlobal.Settings.DefaultExcludeWeekends
    Select Case excludeWeekends
      Case 1
        While initialDate.DayOfWeek = DayOfWeek.Saturday OrElse initialDate.DayOfWeek = DayOfWeek.Sunday
          initialDate = initialDate.AddDays(1)
          appendDays -= 1
          initialDate = CalculateDueDateHolidays(initialDate, appendDays, targetGlobal, excludeHolidays)
        End While
      Case 2
        While initialDate.DayOfWeek = DayOfWeek.Saturday OrElse initialDate.DayOfWeek = DayOfWeek.Sunday
          initialDate = initialDate.AddDays(1)
          initialDate = CalculateDueDateHolidays(initialDate, appendDays, targetGlobal, excludeHolidays)
        End While
    End Select
    Return initialDate
  End Function

  ''' <summary>
  ''' Net amount paid, credits minus debits, on L, E and R account lines for this fee up to the
  ''' given cashier date. A MinValue date returns 0 without querying.
  ''' </summary>
  Public Function AmountPaidByDate(ByVal pDate As DateTime) As Decimal
    If pDate = DateTime.MinValue Then Return 0D
    Dim sb As New StringBuilder()
    sb.AppendLine("SELECT")
    sb.AppendLine("  SUM (gl.CreditAmount - gl.DebitAmount)")
    sb.AppendLine("FROM tblCaseFee cf WITH (NOLOCK)")
    sb.AppendLine("  INNER JOIN tblTransactionDetail td WITH (NOLOCK)")
    sb.AppendLine("    ON cf.CaseFeeID = td.CaseFeeID")
    sb.AppendLine("  INNER JOIN tblGLDetail gl WITH (NOLOCK)")
    sb.AppendLine("    ON td.TransactionDetailID = gl.TransactionDetailID")
    sb.AppendLine("  INNER JOIN tblMasterGL mgl WITH (NOLOCK)")
    sb.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID")
    sb.AppendLine("  INNER JOIN tblMasterAccount ma WITH (NOLOCK)")
    sb.AppendLine("    ON mgl.MasterAccountID = ma.MasterAccountID")
    sb.AppendLine("WHERE")
    sb.AppendLine("    ma.AccountType IN ('E','L','R')")
    sb.AppendLine("  AND")
    sb.AppendLine("    gl.CashierDate <= '{0}'")
    sb.AppendLine("  AND")
    sb.AppendLine("    cf.CaseFeeID = '{1}'")
    Return ElvaRo.Conversion.CDecFromObj(_DB.ExecuteScalar(String.Format(sb.ToString(), pDate.ToString(), CaseFeeID)))
  End Function

  ''' <summary>
  ''' Adds the amounts of every waive dated on or before the given date, undone waives included.
  ''' MinValue returns 0.
  ''' </summary>
  Public Function AmountWaivedByDate(ByVal pDate As DateTime) As Decimal
    If pDate = DateTime.MinValue Then Return 0D
    Dim waivedTotal As Decimal = 0
    For Each waive As cCaseFeeWaive In CaseFeeWaives
      If waive.WaiveDate <= pDate Then waivedTotal = waivedTotal + waive.WaiveAmount
    Next
    Return waivedTotal
  End Function

  Public Shared Function TransactionDetailReferenceCount(ByVal pcasefeeID As Integer) As Integer
    Dim referenceCount As Integer = 0
    If pcasefeeID > 0 Then
      Dim sql As String = String.Format("SELECT COUNT(TransactionDetailID) FROM tblTransactionDetail WHERE CaseFeeID = {0}", pcasefeeID)
      referenceCount = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sql))
    End If
    Return referenceCount
  End Function

  ''' <summary>
  ''' Flags the transaction lines of a case fee as belonging to a deleted fee and returns how many
  ''' referenced it; 0 means nothing was updated. Delete uses this count to choose a soft delete.
  ''' </summary>
  Public Shared Function MarkTransactionDetailsCaseFeeDeleted(ByVal pcasefeeID As Integer) As Integer
    Dim referenceCount As Integer = TransactionDetailReferenceCount(pcasefeeID)
    If referenceCount > 0 Then
      Dim sql As String = String.Format("UPDATE tblTransactionDetail SET CaseFeeDeleted = 1 WHERE CaseFeeID = {0}", pcasefeeID)
      CourtDataLayer.DataBaseShared.ExecuteNonQuery(sql)
    End If
    Return referenceCount
  End Function

  Public Shared Function PaymentPlanIDFromCaseFeeID(ByVal pcaseFeeID As Integer) As Integer
    Dim planID As Integer = 0
    If pcaseFeeID > 0 Then
      Dim sql As String = "SELECT PaymentPlanID FROM tblCaseFee WITH (NOLOCK) WHERE CaseFeeID = " & pcaseFeeID
      planID = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sql))
    End If
    Return planID
  End Function

  Public Shared Function GetCaseIDFromCaseFeeID(ByVal piCaseFeeID As Integer) As Integer
    Dim foundCaseID As Integer = 0
    If piCaseFeeID > 0 Then
      Dim sql As String = "SELECT CaseID FROM tblCaseFee WITH (NOLOCK) WHERE CaseFeeID = " & piCaseFeeID
      foundCaseID = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sql))
    End If
    Return foundCaseID
  End Function

  ''' <summary>
  ''' Single quotes in the code are doubled before the code is placed in the SQL text. An empty or
  ''' null code returns 0 without querying.
  ''' </summary>
  Public Shared Function GetFeeIDByFeeCode(ByVal psCaseFeecode As String, ByVal g As CourtDataLayer) As Integer
    Dim foundFeeID As Integer = 0
    If Not String.IsNullOrEmpty(psCaseFeecode) Then
      Dim sql As String = "SELECT FeeID From tblFee WITH (NOLOCK) Where FeeCode = '" & psCaseFeecode.Replace("'", "''") & "'"
      foundFeeID = ElvaRo.Conversion.CIntFromObj(g.DataBase.ExecuteScalar(sql))
    End If
    Return foundFeeID
  End Function

  Public Shared Function GetFeeIDByFeeCode(ByVal psCaseFeeCode As String) As Integer
    Dim foundFeeID As Integer = 0
    If Not String.IsNullOrEmpty(psCaseFeeCode) Then
      Dim sql As String = "SELECT FeeID From tblFee Where FeeCode = '" & psCaseFeeCode.Replace("'", "''") & "'"
      foundFeeID = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sql))
    End If
    Return foundFeeID
  End Function

  ''' <summary>
  ''' Daily-rate interest. Simple: principal × rate / 365 × days, so 1000 at 0.10 for 30 days gives
  ''' 8.22. Compound: principal × ((1 + rate/365)^days − 1), so the same inputs give 8.25. Both are
  ''' rounded to cents, and None yields 0.
  ''' </summary>
  Public Shared Function CalculateInterest(ByVal Principal As Decimal, ByVal InterestRate As Decimal, ByVal PeriodInDays As Integer, ByVal InterestType As eInterestType) As Decimal
    Dim interest As Decimal = 0
    Select Case InterestType
      Case eInterestType.None
      Case eInterestType.Simple
        interest = Math.Round(Principal * (InterestRate / 365) * PeriodInDays, 2)
      Case eInterestType.Compound
        interest = ElvaRo.Conversion.CDecFromObj(Math.Round(CDbl(Principal) * ((1 + InterestRate / 365) ^ PeriodInDays - 1), 2))
    End Select
    Return interest
  End Function

  ''' <summary>
  ''' Sum of transaction amounts for this case fee whose transactions appear on check details with
  ''' Valid = 1. IDs of 0 or less return 0.
  ''' </summary>
  Public Shared Function AmountUsedForChecks(ByVal pCaseFeeID As Integer) As Decimal
    Dim amountUsed As Decimal = 0
    If pCaseFeeID <= 0 Then Return amountUsed
    Dim sqlTemplate As String = "SELECT SUM(td.AmountPaid) FROM tblCheckDetail cd WITH (NOLOCK) INNER JOIN tblTransaction t WITH (NOLOCK) ON cd.TransactionID = t.TransactionID INNER JOIN tblTransactionDetail td WITH (NOLOCK) ON t.TransactionID = td.TransactionID WHERE td.CaseFeeID = {0} AND cd.Valid = 1"
    Dim sql As String = String.Format(sqlTemplate, pCaseFeeID.ToString())
    amountUsed = ElvaRo.Conversion.CDecFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sql))
    Return amountUsed
  End Function

  Public Function GetRecordingFeeAmountForERecordID(ByVal eRecordID As Integer) As Decimal
    Dim recordingFees As Decimal = 0
    If eRecordID > 0 Then
      Using record As New ceRecord(GlobalClass.Database, GlobalClass)
        record.Load(eRecordID)
        If record IsNot Nothing Then recordingFees = record.RecordingFees
      End Using
    End If
    Return recordingFees
  End Function

  ''' <summary>
  ''' Discards waives never saved (ID of 0 or less), walking backwards because each delete removes
  ''' an item.
  ''' </summary>
  Public Sub CancelNewWaives()
    For i As Integer = CaseFeeWaives.Count(False) - 1 To 0 Step -1
      If CaseFeeWaives.Items(i).CaseFeeWaiveID <= 0 Then CaseFeeWaives.Items(i).Delete(True)
    Next
  End Sub

  ''' <summary>
  ''' Returns an empty builder when every waive has a reason; otherwise it holds one message no
  ''' matter how many waives lack one.
  ''' </summary>
  Public Function IsReadyToCommitNewWaives() As StringBuilder
    Dim messages As New StringBuilder()
    For Each waive As cCaseFeeWaive In CaseFeeWaives
      If waive.WaiveReasonID <= 0 Then
        messages.AppendLine("There is one or more waive records that do not have a reason assigned.")
        Exit For
      End If
    Next
    Return messages
  End Function

  ''' <summary>
  ''' Turns dirty tracking back on for all waives and their rows, flags WaiveAmount_Article5 as
  ''' changed on new waives so their split is written, saves each waive and then refreshes the fee's
  ''' waived totals.
  ''' </summary>
  Public Sub CommitNewWaives()
    For Each waive As cCaseFeeWaive In CaseFeeWaives
      waive.SuppressDirty = False
      For Each waiveDisbursement As cCaseFeeWaiveDisbursement In waive.CaseFeeWaiveDisbursements
        waiveDisbursement.SuppressDirty = False
      Next
      If waive.CaseFeeWaiveID <= 0 Then waive.RaiseThePropertyChangedEvent(waive, New System.ComponentModel.PropertyChangedEventArgs("WaiveAmount_Article5"))
    Next
    For i As Integer = CaseFeeWaives.Count(False) - 1 To 0 Step -1
      If CaseFeeWaives.Items(i).CaseFeeWaiveID <= 0 Then CaseFeeWaives.Items(i).AddFieldToChangeCollection("WaiveAmount_Article5")
      CaseFeeWaives.Items(i).Save()
    Next
    SetWaivedAmount()
  End Sub

  Public Sub WaiveAll(ByVal psuppressdirty As Boolean, ByVal pwaiveReasonID As Integer)
    ' Waives the full effective balance, interest included, and only assigns the reason. Saving is
    ' left to the caller unless psuppressdirty is False.
    Dim waive As cCaseFeeWaive = AddWaiveRecord(psuppressdirty, True)
    waive.WaiveReasonID = pwaiveReasonID
  End Sub

  ''' <summary>
  ''' Creates a waive with one waive row for each disbursement, ordered by DisbursementPriority
  ''' descending then FeeDisbursementID before SetWaiveAmounts_Article5 splits the amount. The
  ''' amount is the effective balance, less unpaid interest when includeInterest is False. With
  ''' dirty tracking on, the waive and its rows are saved as soon as they are created.
  ''' </summary>
  Public Function AddWaiveRecord(ByVal pSuppressDirty As Boolean, Optional ByVal includeInterest As Boolean = True) As cCaseFeeWaive
    Dim waive As cCaseFeeWaive = CaseFeeWaives.CreateNew()
    waive.SuppressDirty = pSuppressDirty
    If Not waive.SuppressDirty Then waive.Save()
    Dim waiveDisbursement As cCaseFeeWaiveDisbursement = Nothing
    CaseFeeDisbursements.Sort("DisbursementPriority DESC, FeeDisbursementID")
    Dim waiveAmount As Decimal
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      waiveDisbursement = waive.CaseFeeWaiveDisbursements.CreateNew()
      With waiveDisbursement
        .CaseFeeDisbursementID = cfd.CaseFeeDisbursementID
      End With
      waiveDisbursement.SuppressDirty = pSuppressDirty
    Next
    waiveDisbursement = Nothing
    If Not waive.SuppressDirty Then waive.CaseFeeWaiveDisbursements.Save()
    waiveAmount = 0
    If includeInterest Then
      waiveAmount = EffectiveAmountOutstanding
    Else
      waiveAmount = EffectiveAmountOutstanding - (InterestAccrued - InterestPaid)
    End If
    waive.WaiveInterest = includeInterest
    waive.SetWaiveAmounts_Article5(CaseFeeDisbursements, waiveAmount)
    waive.WaiveDate = _DB.GetCurrentDateTime()
    waive.WaiveByPartyID = _DB.CurrentUser.PartyID
    Return waive
  End Function

  ''' <summary>
  ''' Builds the waive with dirty tracking off, so nothing is written while the amounts are set.
  ''' CommitNewWaives then saves it along with any other pending waives.
  ''' </summary>
  Public Function AddWaiveRecord(ByVal pwaivereasonID As Integer, ByVal pwaivedate As DateTime, ByVal pamount As Decimal, ByVal pwaiveInterest As Boolean) As cCaseFeeWaive
    Dim waive As cCaseFeeWaive = CaseFeeWaives.CreateNew()
    waive.SuppressDirty = True
    If Not waive.SuppressDirty Then waive.Save()
    Dim waiveDisbursement As cCaseFeeWaiveDisbursement = Nothing
    CaseFeeDisbursements.Sort("DisbursementPriority DESC, FeeDisbursementID")
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      waiveDisbursement = waive.CaseFeeWaiveDisbursements.CreateNew()
      With waiveDisbursement
        .CaseFeeDisbursementID = cfd.CaseFeeDisbursementID
      End With
      waiveDisbursement.SuppressDirty = True
    Next
    waiveDisbursement = Nothing
    If Not waive.SuppressDirty Then waive.CaseFeeWaiveDisbursements.Save()
    With waive
      .WaiveReasonID = pwaivereasonID
      .WaiveInterest = pwaiveInterest
      .SetWaiveAmounts_Article5(CaseFeeDisbursements, pamount)
      .WaiveDate = _DB.GetCurrentDateTime()
      .WaiveByPartyID = _DB.CurrentUser.PartyID
    End With
    CommitNewWaives()
    Return waive
  End Function

  ''' <summary>
  ''' Stamps who undid the waive and when before UndoWaive runs, optionally deletes the record, then
  ''' saves the fee and raises both events.
  ''' </summary>
  Public Sub UndoWaiveRecord(ByVal casefeewaive As cCaseFeeWaive, ByVal Delete As Boolean)
    casefeewaive.UnWaiveByPartyID = _DB.CurrentUser.PartyID
    casefeewaive.UnWaiveDate = _DB.GetCurrentDateTime()
    casefeewaive.UndoWaive(True)
    If Delete Then casefeewaive.Delete(True)
    Save()
    RaiseEvent CaseFeeChanged()
    RaiseEvent CaseFeeDoneChanging(Me)
  End Sub

  ''' <summary>
  ''' Past dates return the current balance. For later dates, interest from each source's last
  ''' accrual to that date is added, compound on the full balance and simple on principal left
  ''' (total - paid - waived), and the sum is rounded to cents.
  ''' </summary>
  Public Function PayoffAmount(ByVal pdate As DateTime) As Decimal
    Dim today As DateTime = GlobalClass.Database.GetCurrentDateTime().Date
    Dim interest As Decimal
    If pdate < today Then Return AmountOutstanding
    interest = 0
    For Each cfi As cCaseFeeInterest In CaseFeeInterests
      If cfi.InterestType.eInterestType = eInterestType.Compound Then
        interest = interest + CalculateInterest(AmountOutstanding, cfi.InterestRate, Math.Abs(ElvaRo.Conversion.CIntFromObj(DateDiff(DateInterval.Day, cfi.LastAccrualDate(), pdate))), cfi.InterestType.eInterestType)
      ElseIf cfi.InterestType.eInterestType = eInterestType.Simple Then
        interest = interest + CalculateInterest(TotalFee - AmountPaid - WaivedAmount, cfi.InterestRate, Math.Abs(ElvaRo.Conversion.CIntFromObj(DateDiff(DateInterval.Day, cfi.LastAccrualDate(), pdate))), cfi.InterestType.eInterestType)
      End If
    Next
    Return Math.Round(interest, 2) + AmountOutstanding
  End Function

  ''' <summary>
  ''' Builds one accrual per day from start to end date. Each day's principal is total minus paid
  ''' minus waived as of that day, and compound interest also includes interest paid and accrued. A
  ''' larger transaction-line payment total replaces the disbursement figure. Consecutive days with
  ''' equal principal and rate are then merged, so days 1–3 at 500 and day 4 at 400 give two ranges.
  ''' </summary>
  Public Function DetermineAccrualRangesPerPrincipalAndPercentageRates(ByVal startdate As DateTime, ByVal enddate As DateTime, ByVal casefeeinterest As cCaseFeeInterest) As cInterestAccruals
    Dim accrual As cInterestAccrual = Nothing
    Dim dailyAccruals As New cInterestAccruals()
    Dim i As Integer = 0
    Dim principal As Decimal = 0
    Dim paid As Decimal = 0
    Dim transactionPaid As Decimal = 0
    Dim waived As Decimal = 0
    Dim accrualInterestType As eInterestType = casefeeinterest.InterestType.eInterestType
    Dim details As New cTransactionDetails(GlobalClass.Database, GlobalClass)
    Dim currentDate As DateTime = startdate
    Dim ranges As cInterestAccruals
    Dim currentRange As cInterestAccrual
    While currentDate.Date < enddate.Date
      paid = CaseFeeDisbursements.TotalAmountPaidOn_NonInterest_DisbursementsByDate(currentDate.Date)
      If accrualInterestType = eInterestType.Compound Then paid = paid + CaseFeeDisbursements.TotalAmountPaidOn_Interest_DisbursementsByDate(currentDate.Date)
      waived = CaseFeeWaives.TotalAmountWaivedOnDisbursementsByDateForCaseFee(CaseFeeID, currentDate.Date)
      transactionPaid = 0
      details.Clear()
      details.Load(String.Format("SELECT {0} FROM {1} WITH (NOLOCK) WHERE CaseFeeID = {2} AND CreateDate <= CONVERT(DATETIME, '{3}') ORDER BY CreateDate ASC", details.GetCSVListofDBFields(), details.GetTableName, CaseFeeID, currentDate.AddDays(1).ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)))
      If details.Count() > 0 AndAlso paid < AmountPaid Then
        For i = 0 To details.Count() - 1
          If details.Items(i).CreateDate.Date <= currentDate.Date Then transactionPaid = transactionPaid + details.Items(i).AmountPaid
        Next
      End If
      If transactionPaid > paid Then
        paid = transactionPaid
      ElseIf transactionPaid = 0 AndAlso paid = 0 Then
        paid = AmountPaid
      End If
      principal = TotalFee - paid - waived
      If accrualInterestType = eInterestType.Compound Then principal = principal + casefeeinterest.TotalInterestAccruedByDate(currentDate)
      accrual = New cInterestAccrual()
      With accrual
        .Principal = principal
        .StartDate = currentDate.Date
        .EndDate = DateAdd(DateInterval.Day, 1, currentDate).Date
        .Percentage = casefeeinterest.GetPercentageRateByDate(currentDate.Date)
        .InterestType = casefeeinterest.InterestType.eInterestType
      End With
      dailyAccruals.Add(accrual)
      currentDate = DateAdd(DateInterval.Day, 1, currentDate).Date
    End While
    ranges = New cInterestAccruals()
    currentRange = Nothing
    For i = 0 To dailyAccruals.Count - 1
      If currentRange Is Nothing Then
        currentRange = dailyAccruals(i)
      ElseIf currentRange.Principal = dailyAccruals(i).Principal AndAlso currentRange.Percentage = dailyAccruals(i).Percentage Then
        currentRange.EndDate = dailyAccruals(i).EndDate
      Else
        ranges.Add(currentRange)
        currentRange = dailyAccruals(i)
      End If
    Next
    If currentRange IsNot Nothing Then ranges.Add(currentRange)
    dailyAccruals.Clear()
    dailyAccruals = Nothing
    details.Dispose()
    Return ranges
  End Function

  ''' <summary>
  ''' Adds an interest source, creates its disbursement rows and accrues it up to today straight
  ''' away. A Nothing type returns Nothing without changes.
  ''' </summary>
  Public Function AddInterestSource(ByVal pinteresttype As cInterestType, ByVal pintereststartdate As DateTime, ByVal ppercentagerate As Decimal, Optional ByVal pCaseLienID As Integer = 0, Optional ByVal suspend As Boolean = False) As cCaseFeeInterest
    If pinteresttype Is Nothing Then Return Nothing
    Dim newInterest As cCaseFeeInterest = CaseFeeInterests.AddInterest(pinteresttype, pintereststartdate, ppercentagerate, pCaseLienID)
    newInterest.Suspend = suspend
    CaseFeeDisbursements.AddInterestDisbursements(newInterest)
    newInterest.AccrueInterest(Me, _DB.GetCurrentDateTime().Date)
    Return newInterest
  End Function

  ''' <summary>
  ''' Copies accrued interest and its date from the interest collection, then re-totals and
  ''' recomputes the balance.
  ''' </summary>
  Public Sub SetInterestFields()
    InterestAccrued = CaseFeeInterests.InterestAccrued
    InterestAccruedDate = CaseFeeInterests.InterestAccruedDate
    SetTotalFee()
    SetAmountOutstanding()
  End Sub

  Public Sub UpdateInterestDisbursement(ByVal pcasefeedisbursementID As Integer, ByVal amount As Decimal)
    CaseFeeDisbursements.UpdateInterestDisbursement(pcasefeedisbursementID, amount)
  End Sub

  ''' <summary>
  ''' True when any interest row has been paid more than it now disburses.
  ''' </summary>
  Public ReadOnly Property InterestIsOverpaid() As Boolean
    Get
      For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
        If cfd.FeeDisbursementType = CourtConstants.FeeDisbursementTypes.Interest AndAlso cfd.DisburseAmount < cfd.AmountPaid Then Return True
      Next
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Maps every disbursement row ID to its interest overpayment: paid minus disbursed for overpaid
  ''' interest rows, and 0 for all other rows.
  ''' </summary>
  Public Function ListOfInterestDisbursementsOverpaid() As SortedList(Of Integer, Decimal)
    Dim overpaid As New SortedList(Of Integer, Decimal)
    For Each cfd As cCaseFeeDisbursement In CaseFeeDisbursements
      If cfd.FeeDisbursementType = CourtConstants.FeeDisbursementTypes.Interest Then
        If cfd.DisburseAmount < cfd.AmountPaid Then
          overpaid.Add(cfd.ID, cfd.AmountPaid - cfd.DisburseAmount)
        Else
          overpaid.Add(cfd.ID, 0D)
        End If
      Else
        overpaid.Add(cfd.ID, 0D)
      End If
    Next
    Return overpaid
  End Function

  ''' <summary>
  ''' An interest source counts when not suspended, its rate is positive and it starts before the
  ''' end date.
  ''' </summary>
  Public Function HasActiveInterest(ByVal enddate As DateTime) As Boolean
    Dim active As Boolean = False
    For Each cfi As cCaseFeeInterest In CaseFeeInterests
      If Not cfi.Suspend AndAlso cfi.InterestRate > 0 AndAlso cfi.InterestStartDate < enddate Then
        active = True
        Exit For
      End If
    Next
    Return active
  End Function

  ''' <summary>
  ''' Estimates interest on a given principal for the whole span from every unsuspended source
  ''' started before the end date, ignoring zero rates.
  ''' </summary>
  Public Function ForecastInterest(ByVal startDate As DateTime, ByVal endDate As DateTime, ByVal principal As Decimal) As Decimal
    Dim forecast As Decimal = 0
    For Each cfi As cCaseFeeInterest In CaseFeeInterests
      If Not cfi.Suspend AndAlso cfi.InterestStartDate < endDate Then
        forecast = forecast + CalculateInterest(principal, cfi.InterestRate, ElvaRo.Conversion.CIntFromObj(DateDiff(DateInterval.Day, startDate.Date, endDate.Date)), cfi.InterestType.eInterestType)
      End If
    Next
    Return forecast
  End Function

  ''' <summary>
  ''' The first combo item's value becomes the charge, which runs the CaseChargeID setter. An empty
  ''' list changes nothing.
  ''' </summary>
  Public Sub SetCount(ByVal plist As List(Of cComboItem))
    If plist.Count > 0 Then CaseChargeID = ElvaRo.Conversion.CIntFromObj(plist(0).Value)
  End Sub

  ''' <summary>
  ''' A fine fee (type 1) can only have its fine edited once it is tied to a charge; other fees
  ''' always can.
  ''' </summary>
  Public Function CanEditFineAmount() As Boolean
    If Fee.FeeType = 1 Then
      If CaseChargeID = 0 Then
        Return False
      Else
        Return True
      End If
    Else
      Return True
    End If
  End Function

  Public Function CanEditTotalFee() As Boolean
    Return AmountPaid <= 0 AndAlso WaivedAmount <= 0
  End Function

  Public Function CanDelete() As Boolean
    Return AmountPaid = 0 AndAlso WaivedAmount = 0 AndAlso Not Assessed
  End Function

  ''' <summary>
  ''' Returns the linked charge's ChargeCount, or 0 without a charge.
  ''' </summary>
  Public Function Count() As Integer
    If CaseCharge IsNot Nothing Then
      Return CaseCharge.ChargeCount
    Else
      Return 0
    End If
  End Function

  Public Sub MarkLienAsUnSatisfiedIfNecessary()
    If AmountOutstanding > 0 AndAlso ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then ParentCaseFees.ParentCase.CaseLiens.MarkLienAsUnSatisfied(CaseFeeID)
  End Sub

  ''' <summary>
  ''' Used when the fee's disbursement definition changes after payments. Interest is accrued and
  ''' suspended, and current non-interest rows are frozen at paid plus waived and stamped inactive.
  ''' A temporary fee builds the new rows, the remaining balance is spread over them and they move
  ''' under this fee. The temporary fee is deleted, interest resumes or restarts from the change
  ''' date, and automatic docketing, compliance and tasks stay off until the Finally block.
  ''' </summary>
  Public Sub AdjustDisbursementsForFeeDisbursementChange()
    Dim changeDate As DateTime = GlobalClass.Database.GetCurrentDateTime()
    CaseFeeInterests.AccrueInterest(Me, DateTime.Now)
    Dim suspendedInterests As New List(Of cCaseFeeInterest)
    Dim originalTotalFee As Decimal
    Dim originalAmountPaid As Decimal
    Dim originalWaivedAmount As Decimal
    Dim originalRestitutionTotalFee As Decimal
    Dim originalRestitutionAmountPaid As Decimal
    Dim paidAndWaived As Decimal
    Dim restitutionPaidAndWaived As Decimal
    Dim cfd As cCaseFeeDisbursement
    For Each cfi As cCaseFeeInterest In CaseFeeInterests
      If Not cfi.Suspend Then
        cfi.Suspend = True
        suspendedInterests.Add(cfi)
      End If
    Next
    originalTotalFee = TotalFee
    originalAmountPaid = AmountPaid
    originalWaivedAmount = WaivedAmount
    originalRestitutionTotalFee = RestitutionTotalFee
    originalRestitutionAmountPaid = RestitutionAmountPaid
    restitutionPaidAndWaived = originalRestitutionAmountPaid + originalWaivedAmount
    paidAndWaived = originalAmountPaid + originalWaivedAmount
    cfd = Nothing
    For i As Integer = 0 To CaseFeeDisbursements.Count() - 1
      cfd = CaseFeeDisbursements.ElementAt(i)
      If cfd.FeeDisbursementType <> CourtConstants.FeeDisbursementTypes.Interest Then
        cfd.DisburseAmount = cfd.AmountPaid + cfd.WaivedAmount
        cfd.AmountOutstanding = 0
        cfd.InactivePerStatuteFeeChange = changeDate
      End If
    Next
    Try
      Try
        Dim interestID As Integer
        GlobalClass.EnableAutoDocketing = False
        GlobalClass.EnableAutoCompliancing = False
        GlobalClass.EnableAutoTasking = False
        Dim newCaseFee As New cCaseFee(_DB_, GlobalClass)
        newCaseFee.ParentCollection = ParentCollection
        newCaseFee.CaseID = CaseID
        ' Set before CaseChargeID and FeeID so the temporary fee builds rows without duplicate
        ' checks, fine pulls, assessment or events.
        newCaseFee.CreatingDisbursementsForStatuteChange = True
        newCaseFee.CaseChargeID = CaseChargeID
        newCaseFee.FeeID = FeeID
        newCaseFee.BaseFineAmount = BaseFineAmount
        Dim newTotalFee As Decimal = newCaseFee.TotalFee
        Dim isRestitution As Boolean = GlobalClass.CourtTypes.IsRestitutionFee(FeeID)
        Dim remainingAmount As Decimal = 0
        If isRestitution Then
          remainingAmount = originalRestitutionTotalFee - restitutionPaidAndWaived
        Else
          remainingAmount = originalTotalFee - paidAndWaived
        End If
        Dim ratio As Decimal = 0
        If remainingAmount > 0 Then
          Dim amounts As New SortedList(Of Integer, Decimal)
          ' With prior payments or waives, the remaining balance is shared by each new row's share
          ' of the new total. Otherwise each row keeps its computed amount, and any gap to the
          ' remainder is closed a cent at a time starting with the largest rows.
          If (isRestitution AndAlso restitutionPaidAndWaived > 0) OrElse (Not isRestitution AndAlso paidAndWaived > 0) Then
            For j As Integer = 0 To newCaseFee.CaseFeeDisbursements.Count() - 1
              cfd = newCaseFee.CaseFeeDisbursements.ElementAt(j)
              ratio = cfd.DisburseAmount / newCaseFee.TotalFee
              amounts.Add(cfd.CaseFeeDisbursementID, ProRataDisbPriorityCollection.DivideWithCommonSense(ratio, 1 / remainingAmount))
            Next
          Else
            For j As Integer = 0 To newCaseFee.CaseFeeDisbursements.Count() - 1
              cfd = newCaseFee.CaseFeeDisbursements.ElementAt(j)
              ratio = cfd.DisburseAmount / newCaseFee.TotalFee
              amounts.Add(cfd.CaseFeeDisbursementID, cfd.DisburseAmount)
            Next
          End If
          Dim allocated As Decimal = amounts.Sum(Function(x) x.Value)
          Dim difference As Decimal = remainingAmount - allocated
          For j As Integer = 0 To newCaseFee.CaseFeeDisbursements.Count() - 1
            cfd = newCaseFee.CaseFeeDisbursements.ElementAt(j)
            cfd.DisburseAmount = amounts(cfd.CaseFeeDisbursementID)
            cfd.AmountOutstanding = cfd.DisburseAmount
          Next
          If difference <> 0 Then
            Dim ordered As List(Of cCaseFeeDisbursement) = Nothing
            Dim index As Integer = 0
            If difference > 0 Then
              ordered = newCaseFee.CaseFeeDisbursements.OrderByDescending(Function(x) x.DisburseAmount).ToList()
              While difference > 0
                ordered(index).DisburseAmount += 0.01D
                difference -= 0.01D
                index += 1
                If index = ordered.Count Then index = 0
              End While
            ElseIf difference < 0 Then
              ordered = newCaseFee.CaseFeeDisbursements.OrderByDescending(Function(x) x.DisburseAmount).ToList()
              While difference < 0
                ordered(index).DisburseAmount -= 0.01D
                difference += 0.01D
                index += 1
                If index = ordered.Count Then index = 0
              End While
            End If
            If ordered IsNot Nothing Then
              ordered.Clear()
              ordered = Nothing
            End If
          End If
        Else
          For j As Integer = 0 To newCaseFee.CaseFeeDisbursements.Count() - 1
            cfd = newCaseFee.CaseFeeDisbursements.ElementAt(j)
            cfd.DisburseAmount = 0
            cfd.AmountOutstanding = 0
          Next
        End If
        ' The new rows are moved under this fee before saving, and the temporary collection is
        ' cleared so deleting the temporary fee leaves them in place.
        For Each newCfd As cCaseFeeDisbursement In newCaseFee.CaseFeeDisbursements
          newCfd.CaseFeeID = CaseFeeID
        Next
        newCaseFee.CaseFeeDisbursements.Save()
        newCaseFee.CaseFeeDisbursements.Clear()
        _TotalFee = originalTotalFee
        ValueChanged("TotalFee", originalTotalFee, newTotalFee)
        Save()
        newCaseFee.Delete(True)
        Refresh()
        Dim matchingInterest As cCaseFeeInterest = Nothing
        interestID = 0
        For Each suspendedInterest As cCaseFeeInterest In suspendedInterests
          interestID = suspendedInterest.ID
          matchingInterest = CaseFeeInterests.Where(Function(x) x.CaseFeeInterestID = interestID).FirstOrDefault()
          If matchingInterest IsNot Nothing Then
            ' Sources using existing disbursements are re-added from the change date at that day's
            ' rate; others are just unsuspended.
            If matchingInterest.InterestType.eInterestDisbursementType = eInterestDisbursementType.ExistingDisbursement Then
              AddInterestSource(suspendedInterest.InterestType, changeDate, suspendedInterest.GetPercentageRateByDate(changeDate), suspendedInterest.CaseLienID, False)
            Else
              matchingInterest.Suspend = False
            End If
          End If
        Next
      Catch ex As Exception
        GlobalClass.DataLayer.LogExceptionToDatabase(ex, "Error during changing disbursmeents for statute change for casefee " & Me.ID.ToString(), TraceEventType.Error, "", "", "", "", False)
      End Try
    Finally
      GlobalClass.EnableAutoDocketing = True
      GlobalClass.EnableAutoCompliancing = True
      GlobalClass.EnableAutoTasking = True
    End Try
  End Sub

  ''' <summary>
  ''' After a reversal, inactive rows are cut back to what was actually paid, and the excess is
  ''' spread over the active rows.
  ''' </summary>
  Public Sub UpdateDisbursementsPerStatuteAfterReversal()
    Dim excess As Decimal = 0
    Dim cfd As cCaseFeeDisbursement = Nothing
    For i As Integer = 0 To CaseFeeDisbursements.Count() - 1
      cfd = CaseFeeDisbursements.ElementAt(i)
      If cfd.InactivePerStatuteFeeChange > DateTime.MinValue AndAlso cfd.DisburseAmount > cfd.AmountPaid Then
        excess = excess + (cfd.DisburseAmount - cfd.AmountPaid)
        cfd.DisburseAmount = cfd.AmountPaid
      End If
    Next
    If excess > 0 Then AddAmountToDisbursements_ProRata(excess)
  End Sub

  ''' <summary>
  ''' Shares the amount over active non-interest rows by their share of TotalFee, then spreads cent
  ''' remainders one at a time over active rows with a positive amount. Additions go to the
  ''' least-paid rows first and subtractions to the most-paid, with ties broken by larger amount.
  ''' The fee is saved at the end.
  ''' </summary>
  Private Sub AddAmountToDisbursements_ProRata(ByVal amount As Decimal)
    If amount <= 0 OrElse TotalFee <= 0 Then Exit Sub
    Dim cfd As cCaseFeeDisbursement = Nothing
    Dim ratio As Decimal = 0
    Dim amounts As New SortedList(Of Integer, Decimal)
    Dim allocated As Decimal
    Dim difference As Decimal
    For i As Integer = 0 To CaseFeeDisbursements.Count() - 1
      cfd = CaseFeeDisbursements.ElementAt(i)
      If cfd.InactivePerStatuteFeeChange <= DateTime.MinValue AndAlso cfd.FeeDisbursementType <> CourtConstants.FeeDisbursementTypes.Interest Then
        ratio = cfd.DisburseAmount / TotalFee
        amounts.Add(cfd.CaseFeeDisbursementID, ProRataDisbPriorityCollection.DivideWithCommonSense(ratio, 1 / amount))
      End If
    Next
    allocated = amounts.Sum(Function(x) x.Value)
    difference = amount - allocated
    For i As Integer = 0 To CaseFeeDisbursements.Count() - 1
      cfd = CaseFeeDisbursements.ElementAt(i)
      If amounts.ContainsKey(cfd.CaseFeeDisbursementID) Then
        cfd.DisburseAmount += amounts(cfd.CaseFeeDisbursementID)
      End If
    Next
    If difference <> 0 Then
      Dim ordered As List(Of cCaseFeeDisbursement) = Nothing
      Dim index As Integer = 0
      If difference > 0 Then
        ordered = CaseFeeDisbursements.Where(Function(y) y.InactivePerStatuteFeeChange = DateTime.MinValue).OrderBy(Function(x) x.PercentagePaid).ThenByDescending(Function(x) x.DisburseAmount).ToList()
        While ordered.Count > 0 AndAlso difference > 0 AndAlso ordered.Any(Function(x) x.DisburseAmount > 0)
          If ordered(index).DisburseAmount > 0 Then
            ordered(index).DisburseAmount += 0.01D
            difference -= 0.01D
          End If
          index += 1
          If index = ordered.Count Then index = 0
        End While
      ElseIf difference < 0 Then
        ordered = CaseFeeDisbursements.Where(Function(y) y.InactivePerStatuteFeeChange = DateTime.MinValue).OrderByDescending(Function(x) x.PercentagePaid).ThenByDescending(Function(x) x.DisburseAmount).ToList()
        While ordered.Count > 0 AndAlso difference < 0 AndAlso ordered.Any(Function(x) x.DisburseAmount > 0)
          If ordered(index).DisburseAmount > 0 Then
            ordered(index).DisburseAmount -= 0.01D
            difference += 0.01D
          End If
          index += 1
          If index = ordered.Count Then index = 0
        End While
      End If
      If ordered IsNot Nothing Then
        ordered.Clear()
        ordered = Nothing
      End If
    End If
    Save()
  End Sub

  ''' <summary>
  ''' Compares the first disbursement's master GL with the GL of the registry check account's fee,
  ''' taking its row in effect today or its first active row. Both must be positive and different to
  ''' count as a mismatch.
  ''' </summary>
  Public Function RegistryMismatch() As Boolean
    Dim mismatch As Boolean = False
    If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then
      Dim theCase As cCase = ParentCaseFees.ParentCase
      If theCase.CourtType IsNot Nothing AndAlso theCase.CourtType.RegistryCheckAccountID > 0 AndAlso CaseFeeDisbursements.Count() > 0 Then
        Dim feeMasterGLID As Integer = CaseFeeDisbursements.ElementAt(0).MasterGLID
        Dim accountMasterGLID As Integer = 0
        Dim checkAccount As cCheckAccount = GlobalClass.CheckAccounts.GetByCheckAccountID(theCase.CourtType.RegistryCheckAccountID)
        If checkAccount IsNot Nothing Then
          Dim accountFee As cFee = GlobalClass.Fees(checkAccount.FeeID)
          If accountFee IsNot Nothing Then
            Dim fd As cFeeDisbursement = Nothing
            If accountFee.AddBasedOnEffectiveDates Then
              Dim today As DateTime = _DB.GetCurrentDateTime()
              fd = accountFee.FeeDisbursements.Where(Function(x) x.StartEffectiveDate.Date <= today.Date AndAlso Not x.EndEffectiveDate.Date < today.Date).FirstOrDefault()
            Else
              fd = accountFee.FeeDisbursements.Where(Function(x) x.Active).FirstOrDefault()
            End If
            If fd IsNot Nothing Then accountMasterGLID = fd.MasterGLID
          End If
        End If
        If feeMasterGLID > 0 AndAlso accountMasterGLID > 0 AndAlso feeMasterGLID <> accountMasterGLID Then mismatch = True
      End If
    End If
    Return mismatch
  End Function

  ''' <summary>
  ''' Same comparison as RegistryMismatch, made against the garnishment check account.
  ''' </summary>
  Public Function GarnishmentMismatch() As Boolean
    Dim mismatch As Boolean = False
    If ParentCaseFees IsNot Nothing AndAlso ParentCaseFees.ParentCase IsNot Nothing Then
      Dim theCase As cCase = ParentCaseFees.ParentCase
      If (theCase.CourtType IsNot Nothing AndAlso theCase.CourtType.GarnishmentCheckAccountID > 0) And CaseFeeDisbursements.Count() > 0 Then
        Dim feeMasterGLID As Integer = CaseFeeDisbursements.ElementAt(0).MasterGLID
        Dim accountMasterGLID As Integer = 0
        Dim checkAccount As cCheckAccount = GlobalClass.CheckAccounts.GetByCheckAccountID(theCase.CourtType.GarnishmentCheckAccountID)
        If checkAccount IsNot Nothing Then
          Dim accountFee As cFee = GlobalClass.Fees(checkAccount.FeeID)
          If accountFee IsNot Nothing Then
            Dim fd As cFeeDisbursement = Nothing
            If accountFee.AddBasedOnEffectiveDates Then
              Dim today As DateTime = _DB.GetCurrentDateTime()
              fd = accountFee.FeeDisbursements.Where(Function(x) x.StartEffectiveDate.Date <= today.Date AndAlso Not x.EndEffectiveDate.Date < today.Date).FirstOrDefault()
            Else
              fd = accountFee.FeeDisbursements.Where(Function(x) x.Active).FirstOrDefault()
            End If
            If fd IsNot Nothing Then accountMasterGLID = fd.MasterGLID
          End If
        End If
        If feeMasterGLID > 0 AndAlso accountMasterGLID > 0 AndAlso feeMasterGLID <> accountMasterGLID Then mismatch = True
      End If
    End If
    Return mismatch
  End Function

  ''' <summary>
  ''' True when the court type lists this fee with the GARNISHMENT special use.
  ''' </summary>
  Public Function IsGarnishmentFee() As Boolean
    Dim isGarnishment As Boolean = False
    If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
      Dim theCourtType As cCourtType = ParentCase.CourtType
      If theCourtType.CourtTypeFees.Where(Function(x) x.FeeID = FeeID AndAlso x.eSpecialUseCode = FeeSpecialUse.GARNISHMENT).Count() > 0 Then isGarnishment = True
    End If
    Return isGarnishment
  End Function

  ''' <summary>
  ''' Looked up once and cached for the object's lifetime: first the plan type table's name, then
  ''' the plan's own column, with "none" when both are empty or there is no plan.
  ''' </summary>
  Public ReadOnly Property PaymentPlanType() As String
    Get
      If _ppType.Length = 0 Then
        If PaymentPlanID > 0 Then
          Dim sql As String = "SELECT ppt.PaymentPlanType FROM tblPaymentPlanType ppt WITH (NOLOCK) INNER JOIN tblPaymentPlan pp WITH (NOLOCK) ON ppt.PaymentPlanTypeID = pp.PaymentPlanTypeID WHERE pp.PaymentPlanID = " & PaymentPlanID.ToString()
          _ppType = ElvaRo.Conversion.CStrFromObj(GlobalClass.Database.ExecuteScalar(sql))
          If _ppType.Length = 0 Then
            sql = "SELECT ISNULL(pp.PaymentPlanType,'none') FROM tblPaymentPlan pp WITH (NOLOCK) WHERE pp.PaymentPlanID = " & PaymentPlanID.ToString()
            _ppType = ElvaRo.Conversion.CStrFromObj(GlobalClass.Database.ExecuteScalar(sql))
          End If
          If _ppType.Length = 0 Then _ppType = "none"
        Else
          _ppType = "none"
        End If
      End If
      Return _ppType
    End Get
  End Property

  Public Function HasPaymentPlanCaseFees() As Boolean
    Dim hasPlans As Boolean = False
    Dim sql As String = "SELECT COUNT(*) FROM tblPaymentPlanCaseFee WITH(NOLOCK) WHERE CaseFeeID = " & CaseFeeID.ToString()
    hasPlans = ElvaRo.Conversion.CIntFromObj(GlobalClass.Database.ExecuteScalar(sql)) > 0
    Return hasPlans
  End Function

  ''' <summary>
  ''' Runs through Dapper's Query on the shared connection and returns every plan ID linked to this
  ''' fee, duplicates included.
  ''' </summary>
  Public Function PaymentPlanCaseFeePaymentPlanIDs() As List(Of Integer)
    Dim sql As String = "SELECT PaymentPlanID FROM tblPaymentPlanCaseFee WITH(NOLOCK) WHERE CaseFeeID = " & CaseFeeID.ToString()
    Return SqlMapper.Query(Of Integer)(CType(CourtDataLayer.DataBaseShared.GetConnection(), IDbConnection), sql, Nothing).ToList()
  End Function

  Public ReadOnly Property FeeCategory() As String
    Get
      Return If(Fee IsNot Nothing, Fee.FeeCategory, "")
    End Get
  End Property

  ''' <summary>
  ''' Drawdown fees are treated as fully paid and saved, and a background worker records the
  ''' transaction with the fee's type and the logged-in party.
  ''' </summary>
  Private Sub UpdateDrawDownTransaction()
    If Fee IsNot Nothing AndAlso DrawdownFee Then
      AmountPaid = TotalFee
      Save()
      Dim drawDownWorker As New DrawDownTransactionworker(CaseFeeID, CaseID, FeeID, Convert.ToInt32(Fee.FeeType), GlobalClass.LoggedInParty.PartyID, GlobalClass.Database.GetConnectionStringFull())
      GlobalClass.AddWorker(drawDownWorker)
      drawDownWorker.RunWorkerAsync()
    End If
  End Sub

  ''' <summary>
  ''' Rewrites the reversal check's payee name and, when the party has a current address, its
  ''' address from the check payee, then saves it. It only acts when both a payee and a loaded check
  ''' exist.
  ''' </summary>
  Public Sub UpdateCheckPayee()
    Try
      If CheckPayeePartyID > 0 Then
        If Check IsNot Nothing AndAlso Check.CheckID > 0 Then
          Check.PartyID = CheckPayeePartyID
          Check.CheckName = CheckPayeeParty.GetFormattedCheckName(enumCheckNameFormat.ProperName)
          If CheckPayeeParty.CurrentAddress IsNot Nothing Then
            Check.Address1 = CheckPayeeParty.CurrentAddress.Address1
            Check.Address2 = CheckPayeeParty.CurrentAddress.Address2
            Check.City = CheckPayeeParty.CurrentAddress.City
            Check.State = CheckPayeeParty.CurrentAddress.State
            Check.Zip = CheckPayeeParty.CurrentAddress.Zip
          End If
          Check.Save()
        End If
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' A different payee drops the cached party so CheckPayeeParty reloads it.
  ''' </summary>
  Public Overrides Property CheckPayeePartyID() As Integer
    Get
      Return MyBase.CheckPayeePartyID
    End Get
    Set(ByVal value As Integer)
      If Not SuppressDirty AndAlso value <> _CheckPayeePartyID AndAlso _CheckPayeeParty IsNot Nothing Then
        _CheckPayeeParty.Dispose()
        _CheckPayeeParty = Nothing
      End If
      MyBase.CheckPayeePartyID = value
    End Set
  End Property

  ''' <summary>
  ''' Counts the dockets that deleting this fee would remove: those sourced from the fee, plus the
  ''' docket the fee came from. It builds a confirmation message and refuses when there are any and
  ''' the user lacks DeleteCaseDocket rights.
  ''' </summary>
  Public Function CheckForAutoParentAndChildren() As AutoDocketResponse
    Dim response As New AutoDocketResponse()
    Dim message As String = ""
    Dim childDockets As List(Of cCaseDocket)
    Dim sourceDocket As cCaseDocket
    If ParentCase IsNot Nothing Then
      childDockets = ParentCase.CaseDockets.Where(Function(x) x.SourceTableName = "tblCaseFee" And x.SourceTableID = CaseFeeID).ToList()
      sourceDocket = Nothing
      response.Count += childDockets.Count
      If SourceTableName = "tblCaseDocket" Then
        sourceDocket = ParentCase.CaseDockets(SourceTableID)
        If sourceDocket IsNot Nothing Then
          response.Count += 1
        End If
      End If
      message = "Deleting this Fee will also delete the following Docket(s): " & vbCrLf
      For Each docket As cCaseDocket In childDockets
        message = message & docket.ToString() & Environment.NewLine
      Next
      If sourceDocket IsNot Nothing Then message = message & sourceDocket.ToString() & Environment.NewLine
      If response.Count > 0 AndAlso Not _DB.CurrentUser.Rights.CanAccess("DeleteCaseDocket") Then
        response.CanDeleteDockets = False
        message = message & "However, you do not rights to delete Dockets." & Environment.NewLine
        message &= "This delete will be cancelled."
        response.Allow = False
      Else
        message &= "Proceed?"
        response.Allow = True
      End If
      response.Message = message
    End If
    Return response
  End Function

  ''' <summary>
  ''' Deletes the docket the fee came from and those sourced from it, matching table names without
  ''' regard to case, then saves the case's dockets.
  ''' </summary>
  Public Sub DeleteAutoParentAndChildren()
    Dim childDockets As List(Of cCaseDocket)
    Dim sourceDocket As cCaseDocket
    If ParentCase IsNot Nothing Then
      childDockets = ParentCase.CaseDockets.Where(Function(x) x.SourceTableName.ToLower() = "tblcasefee" And x.SourceTableID = CaseFeeID).ToList()
      sourceDocket = Nothing
      If SourceTableName.ToLower() = "tblcasedocket" Then
        sourceDocket = ParentCase.CaseDockets(SourceTableID)
        If sourceDocket IsNot Nothing Then sourceDocket.Delete(False)
      End If
      For Each docket As cCaseDocket In childDockets
        docket.Delete(False)
      Next
      ParentCase.CaseDockets.Save()
    End If
  End Sub

End Class
