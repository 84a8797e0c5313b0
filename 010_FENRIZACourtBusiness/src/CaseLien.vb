' Models lien judgements on a case: cCaseLiens holds the liens, each cCaseLien owns a
' cCaseLienCaseFees set of junction rows, and each junction row links the lien to one case fee by
' CaseFeeID. Most values are looked up through the chain junction → lien → lien collection →
' parent case → CaseFees, and each method that does so returns a neutral value or does nothing
' when a link in that chain is Nothing. A lien's LienAmount and SatisfyDate are derived from its
' junction rows and the fees they point to, and the lien's child handlers recompute both when a
' junction row is added, changed or removed. Changing a lien's LienDate pushes the date onto the
' linked case fees and, for synchronising interest types, onto their interest start dates.
Imports System.ComponentModel
Imports System.Windows.Forms
<Description("Stores info regatrding Lien Judgements applied to a case - Collection of cCaseLien objects for tblCaseLien Table")> _
Public Class cCaseLiens
	Inherits cBaseCaseLiens

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

       ''' <summary>
       ''' Matches junction rows on the transaction's CaseFeeID across every lien, so a fee linked
       ''' to two liens updates both; a negative AmountOutstanding matches neither branch and leaves
       ''' SatisfyDate unchanged.
       ''' </summary>
       Public Sub UpdateLien(ByVal pTDetail As cTransactionDetail, ByVal pcashierDate As Date)
           For Each lien As cCaseLien In Me
               ' Should we use the cashier date to set the date that the case item was satisfied ?
               For Each cLienFee As cCaseLienCaseFee In lien.CaseLienCaseFees
                   If cLienFee.CaseFeeID = pTDetail.CaseFeeID Then
                       ' Set lien satisfy date if casefee is zero
                       If pTDetail.CaseFee.AmountOutstanding = 0 Then
                           cLienFee.SatisfyDate = pcashierDate
                       ElseIf pTDetail.CaseFee.AmountOutstanding > 0 Then
                           cLienFee.SatisfyDate = DateTime.MinValue
                       End If
                   End If
               Next
           Next
       End Sub

       ' used to set the satisfied date column of the lien to blank when casefee is altered
       Public Sub MarkLienAsUnSatisfied(ByVal pCaseFeeID As Integer)
           ' Clears the SatisfyDate of the lien itself, not of its junction rows, for every lien
           ' with a junction row pointing at pCaseFeeID.
           For Each lien As cCaseLien In Me
               For Each lienfee As cCaseLienCaseFee In lien.CaseLienCaseFees
                   ' found lien associated with casefee
                   If lienfee.CaseFeeID = pCaseFeeID Then
                       ' update satisfied date to blank
                       lien.SatisfyDate = DateTime.MinValue
                   Else
                       'Not the lien you're looking for
                   End If
               Next
           Next
       End Sub

       ''' <summary>
       ''' Builds a lien over the selected fees in three saved steps: an empty lien, then an
       ''' interest source on each fee tied to the lien's ID, then one junction row per fee and the
       ''' final amount. An empty list gives a lien with amount 0 and no junction rows; a fee listed
       ''' twice is summed twice and gets two junction rows.
       ''' </summary>
       Public Sub AddLien(ByVal pInterestStartDate As DateTime, ByVal pJudgementDate As DateTime, ByVal pSelectedFees As List(Of cCaseFee), ByVal pSelectedInterestType As cInterestType, ByVal pPercentageRate As Decimal _
        , ByVal pDescription As String, ByVal suspend As Boolean)
           Dim liensum As Decimal = 0D

           Dim newLien As cCaseLien = Me.CreateNew()
           With newLien
               .LienDate = pJudgementDate
               .LienAmount = liensum
               .InterestTypeID = pSelectedInterestType.ID
               .InterestStartDate = pInterestStartDate
               .LienPercentage = pPercentageRate
               .Description = pDescription
               .SatisfyDate = DateTime.MinValue
               ' Saved here, before the loops below read newLien.ID for AddInterestSource and for
               ' each junction row's CaseLienID.
               .Save()
               .CaseLienCaseFees.Save()
           End With

           ' Example: fees with TotalFee 100 and 250.50 give LienAmount 350.50, which is only
           ' written to the lien after the junction rows are saved.
           For Each cfee As cCaseFee In pSelectedFees
               liensum += cfee.TotalFee
               ' we need to add an interest source here as well before we save
               cfee.AddInterestSource(pSelectedInterestType, pInterestStartDate, pPercentageRate, newLien.ID, suspend)
               cfee.LienDate = newLien.LienDate
               cfee.LienPercentage = pPercentageRate
           Next

           'add relevant casefees to the lien
           Dim clncf As cCaseLienCaseFee
           For Each casefee As cCaseFee In pSelectedFees
               clncf = newLien.CaseLienCaseFees.CreateNew()
               With clncf
                   .CaseLienID = newLien.ID
                   .CaseFeeID = casefee.ID
               End With
           Next
           newLien.CaseLienCaseFees.Save()
           newLien.LienAmount = liensum
           newLien.Save()

       End Sub

End Class

<Description("Stores info regatrding Lien Judgements applied to a case - Individual Row Class for the tblCaseLien Table")> _
Public Class cCaseLien
	Inherits cBaseCaseLien

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Deletes and saves the junction rows before the lien row itself is deleted.
	''' </summary>
	Public Overrides Overloads Sub Delete(Optional ByVal bSave As Boolean = False)
		'Delete all the lien casefee junctions
		For Each lcf As cCaseLienCaseFee In Me.CaseLienCaseFees
			lcf.Delete()
		Next
		Me.CaseLienCaseFees.Save()

		'Perform the normal delete operation
		MyBase.Delete(bSave)
	End Sub

	Public Overrides Function Save() As Integer
		' Saves junction rows only when the backing field is already set, so Save does not go
		' through the CaseLienCaseFees property when that field is Nothing.
		If Not Me._FKT_CaseLienCaseFees Is Nothing Then Me.CaseLienCaseFees.Save()
		Return MyBase.Save()
	End Function

	Public Overrides Property LienDate() As Date
		Get
			Return MyBase.LienDate
		End Get
		Set(ByVal value As Date)
			MyBase.LienDate = value
			'loop through the case fees
			If Not Me._bSuppressDirty Then
				If Not Me.ParentCaseLiens Is Nothing AndAlso Not Me.ParentCaseLiens.ParentCase Is Nothing Then
					For Each caseLienFee As cCaseLienCaseFee In Me.CaseLienCaseFees
						If Me.ParentCaseLiens.ParentCase.CaseFees.Contains(caseLienFee.CaseFeeID) Then _
						Me.ParentCaseLiens.ParentCase.CaseFees(caseLienFee.CaseFeeID).LienDate = Me.LienDate
					Next
				End If
			End If
		End Set
	End Property

	Private Sub cCaseLien_ChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Handles MyBase.ChildAdded
		' Only junction rows with an ID above 0 trigger a recompute; other child types are
		' ignored.
		If TypeOf e.ItemAdded Is cCaseLienCaseFee AndAlso e.ItemAdded.ID > 0 Then
			Me.SetLienAmountAndSatisfyDate()
		End If
	End Sub

	Private Sub cCaseLien_ChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs) Handles MyBase.ChildChanged
		If TypeOf e.Item Is cCaseLienCaseFee Then Me.SetLienAmountAndSatisfyDate()
	End Sub

	Private Sub cCaseLien_ChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs) Handles MyBase.ChildRemoved
		If TypeOf e.ItemRemoved Is cCaseLienCaseFee Then Me.SetLienAmountAndSatisfyDate()
	End Sub

	''' <summary>
	''' Both values come from the junction collection, so LienAmount becomes 0 when the lien has no
	''' parent case.
	''' </summary>
	Public Sub SetLienAmountAndSatisfyDate()
		Me.LienAmount = Me.CaseLienCaseFees.TotalLienAmount()
		Me.SatisfyDate = Me.CaseLienCaseFees.SatisfyDate()
	End Sub

	Public Sub ChangeInterestStartDate(ByVal pDate As DateTime)

		' A Date compared with Nothing is Date.MinValue, so an unset date leaves every interest
		' start date as it is.
		If pDate = Nothing Then Exit Sub

		If Me.ParentCaseLiens Is Nothing OrElse Me.ParentCaseLiens.ParentCase Is Nothing Then
			GlobalClass.ShowMessageBox("Could not locate the case fees associated with this lien.  Please set the start date individually on the case fees' interest.", "Could not perform operation", MessageBoxButtons.OK, MessageBoxIcon.Information)
		Else
			Dim cs As cCase = Me.ParentCaseLiens.ParentCase

			For Each clnf As cCaseLienCaseFee In Me.CaseLienCaseFees
				If cs.CaseFees.Contains(clnf.CaseFeeID) Then
					' Fees without an interest row for this lien's ID are skipped; only existing
					' rows get the new start date.
					If cs.CaseFees.GetByID(clnf.CaseFeeID).CaseFeeInterests.GetByCaseLienID(Me.ID) Is Nothing Then
					Else
						cs.CaseFees.GetByID(clnf.CaseFeeID).CaseFeeInterests.GetByCaseLienID(Me.ID).InterestStartDate = pDate
					End If
				End If
			Next

		End If

	End Sub

	Private Sub cCaseLien_LienDateChanged(sender As Object, e As EventArgs) Handles Me.LienDateChanged
		' Runs only when the lien's InterestTypeID is in the global interest types and that type
		' has SynchronizeWithJudgmentDate set; otherwise a new LienDate leaves all interest start
		' dates alone.
		If GlobalClass.InterestTypes.Contains(InterestTypeID) AndAlso GlobalClass.InterestTypes(InterestTypeID).SynchronizeWithJudgmentDate Then
			' we want to change the interest start date for all InterestSources that match this Case lien ID and CaseFeeID
			ChangeInterestStartDate(Me.LienDate)
			' now change the interest starts date of the case lien itself
			Me.InterestStartDate = Me.LienDate
		End If
	End Sub


End Class

<Description("Stores info regarding what casefees are involved in the parent CaseLien - Collection of cCaseLienCaseFee objects for tblCaseLienCaseFee Table")> _
Public Class cCaseLienCaseFees
	Inherits cBaseCaseLienCaseFees

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Sums TotalFee over saved junction rows (ID above 0) whose fee is in the parent case.
	''' Example: rows for fee 5 (TotalFee 100) and fee 7 (not in the case) give 100.
	''' </summary>
	Public Function TotalLienAmount() As Decimal

		If Me.ParentCaseLien Is Nothing OrElse Me.ParentCaseLien.ParentCaseLiens Is Nothing OrElse Me.ParentCaseLien.ParentCaseLiens.ParentCase Is Nothing Then
			Return 0D
		End If

		Dim result As Decimal = 0D
		Dim cas As cCase = Me.ParentCaseLien.ParentCaseLiens.ParentCase
		Dim cs As cCaseFees = cas.CaseFees
		For Each clcf As cCaseLienCaseFee In Me
			If clcf.ID > 0 AndAlso cs.Contains(clcf.CaseFeeID) Then
				result += cs.GetByID(clcf.CaseFeeID).TotalFee
			End If
		Next
		Return result

	End Function

	Public Function SatisfyDate() As Date

		' Example: satisfy dates 1 March and 15 March give 15 March; one unsuspended row with
		' MinValue gives MinValue, and so does an empty collection.
		If Not Me.AllFeesSatisfied Then Return Date.MinValue
		Dim satDate As Date = Date.MinValue

		For Each clf As cCaseLienCaseFee In Me
			If clf.SatisfyDate > satDate Then
				satDate = clf.SatisfyDate
			End If
		Next
		Return satDate

	End Function

	''' <summary>
	''' A row counts as done when it has a satisfy date or its interest is suspended, so an empty
	''' collection returns True.
	''' </summary>
	Public Function AllFeesSatisfied() As Boolean

		Dim AllSatisfied As Boolean = True
		For Each clf As cCaseLienCaseFee In Me
			If clf.SatisfyDate = Date.MinValue AndAlso clf.InterestIsSuspended = False Then AllSatisfied = False
		Next
		Return AllSatisfied

	End Function

	''' <summary>
	''' Sets Suspend on the interest row that each linked fee holds for this junction's lien,
	''' pairing every case fee with every junction row by CaseFeeID.
	''' </summary>
	Public Sub SuspendInterest()

		'we can't suspend interest without a record in tblCaseLienCaseFee (we need a record in tblCaseFeeInterest)
		If Me.ParentCaseLien Is Nothing OrElse Me.ParentCaseLien.ParentCaseLiens Is Nothing OrElse Me.ParentCaseLien.ParentCaseLiens.ParentCase Is Nothing Then Exit Sub
		Dim cas As cCase = Me.ParentCaseLien.ParentCaseLiens.ParentCase

		For Each cfee As cCaseFee In cas.CaseFees
			For Each clnfee As cCaseLienCaseFee In Me
				If cfee.CaseFeeID = clnfee.CaseFeeID Then
					If Not cfee.CaseFeeInterests.GetByCaseLienID(clnfee.CaseLienID) Is Nothing Then
						cfee.CaseFeeInterests.GetByCaseLienID(clnfee.CaseLienID).Suspend = True
					End If
				End If
			Next
		Next

		' Saves this junction collection after the flags are set.
		Me.Save()

	End Sub

       ''' <summary>
       ''' Mirrors SuspendInterest with Suspend set to False.
       ''' </summary>
       Public Sub UnSuspendInterest()

           'we can't suspend interest without a record in tblCaseLienCaseFee (we need a record in tblCaseFeeInterest)
           If Me.ParentCaseLien Is Nothing OrElse Me.ParentCaseLien.ParentCaseLiens Is Nothing OrElse Me.ParentCaseLien.ParentCaseLiens.ParentCase Is Nothing Then Exit Sub
           Dim cas As cCase = Me.ParentCaseLien.ParentCaseLiens.ParentCase

           For Each cfee As cCaseFee In cas.CaseFees
               For Each clnfee As cCaseLienCaseFee In Me
                   If cfee.CaseFeeID = clnfee.CaseFeeID Then
                       If Not cfee.CaseFeeInterests.GetByCaseLienID(clnfee.CaseLienID) Is Nothing Then
                           cfee.CaseFeeInterests.GetByCaseLienID(clnfee.CaseLienID).Suspend = False
                       End If
                   End If
               Next
           Next
           Me.Save()

       End Sub

End Class

<Description("Stores info regarding what casefees are involved in the parent CaseLien - Individual Row Class for the tblCaseLienCaseFee Table")> _
Public Class cCaseLienCaseFee
	Inherits cBaseCaseLienCaseFee

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Returns True whenever the chain to the parent case is broken, the fee is not in the case, or
	''' the fee has no interest row for this lien, so AllFeesSatisfied treats such rows as done.
	''' </summary>
	Public ReadOnly Property InterestIsSuspended() As Boolean
		Get
			If Not Me.ParentCaseLienCaseFees Is Nothing AndAlso _
			 Not Me.ParentCaseLienCaseFees.ParentCaseLien Is Nothing AndAlso Not Me.ParentCaseLienCaseFees.ParentCaseLien.ParentCaseLiens Is Nothing AndAlso _
			 Not Me.ParentCaseLienCaseFees.ParentCaseLien.ParentCaseLiens.ParentCase Is Nothing Then
				If Not Me.ParentCaseLienCaseFees.ParentCaseLien.ParentCaseLiens.ParentCase.CaseFees(Me.CaseFeeID) Is Nothing Then
					If Not Me.ParentCaseLienCaseFees.ParentCaseLien.ParentCaseLiens.ParentCase.CaseFees(Me.CaseFeeID).CaseFeeInterests.GetByCaseLienID(Me.CaseLienID) Is Nothing Then
						Return Me.ParentCaseLienCaseFees.ParentCaseLien.ParentCaseLiens.ParentCase.CaseFees(Me.CaseFeeID).CaseFeeInterests.GetByCaseLienID(Me.CaseLienID).Suspend
					Else
						Return True
					End If
				Else
					Return True
				End If
			Else
				Return True
			End If
		End Get
	End Property

End Class
