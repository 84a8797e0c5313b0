' Adds check combining and a readable description to the tblCheckAccount row class.
' AutoCombineChecks groups unprinted checks by recipient, folds each group into its lowest-CheckID
' check, and then saves the whole list.
Imports System.ComponentModel

<Description("(tblCheckAccount table has no MS_Description Extended Property) - Individual Row Class for the tblCheckAccount Table")> _
	Public Class cCheckAccount
		Inherits cBaseCheckAccount

#Region " Constructors "
		Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
			MyBase.New(pDB, pGlobal)
		End Sub
		<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
		Public Sub New()
			MyBase.New()
		End Sub
#End Region

		''' <summary>
		''' Runs only when the list is non-empty, this row has a positive ID, and this account's
		''' entry in GlobalClass.CheckAccounts has GroupRecipients set. Only checks with CheckNumber
		''' 0 and a positive PartyID take part, and each one must pass IsCombinable. Returns True
		''' once any recipient has a combinable check, even when there is only one.
		''' </summary>
		Public Function AutoCombineChecks(ByVal _checks As List(Of cCheck)) As Boolean
			Dim blnResult As Boolean = False
			If _checks IsNot Nothing AndAlso _checks.Count > 0 AndAlso _CheckAccountID > 0 Then
				If GlobalClass.CheckAccounts.Item(_CheckAccountID).GroupRecipients Then
					Dim recips As List(Of Integer) = _checks.Where(Function(y) y.CheckNumber = 0 And y.PartyID > 0).Select(Function(x) x.PartyID).Distinct.ToList
					For Each recipID As Integer In recips
						Dim sReason As String = ""
						Dim tchecks As List(Of cCheck) = (From x In _checks
										 Where x.CheckNumber = 0 And x.PartyID = recipID And x.IsCombinable(sReason)
										 Order By x.CheckID Select x).ToList
						' can't do this check by check because they all have a unique ID
						If tchecks.Count > 0 Then
							blnResult = True
							Dim fchk As cCheck = tchecks.FirstOrDefault
							' The check with the lowest CheckID survives. For example, checks 12,
							' 15 and 19 for one party all merge into check 12.
							For Each mchk As cCheck In tchecks.Where(Function(x) x.CheckID <> fchk.CheckID)
								fchk.CombineCheckIntoThisCheck(mchk)
							Next
						End If
					Next
				End If
				' Every check in the passed list is saved, not only the merged ones.
				If blnResult Then
					' Now save all the checks
					_checks.ForEach(Function(x) x.Save())
				End If
			End If
			Return blnResult
		End Function

		Public Overrides Function ToString() As String
			Dim _sBank As String = ""
			If Me.BankID > 0 Then
				_sBank = String.Format(" from {0}", GlobalClass.Banks.Item(BankID).BankName)
			End If
			Return String.Format("Check Account {0} / {1} {2}", AccountName, AccountNumber, _sBank)
		End Function
	End Class
