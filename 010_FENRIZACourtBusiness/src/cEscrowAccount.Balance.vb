' Adds balance reads and adjustments to the escrow account row. Each one runs SQL directly against
' tblEscrowAccount by EscrowAccountID rather than using the row's loaded fields. Adjustments are
' relative UPDATEs done inside the database, so the row's loaded fields are not changed, and
' GetCurrentEscrowBalance is how to see the result. AddToEscrow and SubtractFromEscrow mirror each
' other.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared
Imports ElvaRo.Conversion

<Description("(tblEscrowAccount table has no MS_Description Extended Property) - Individual Row Class for the tblEscrowAccount Table")> _
Public Class cEscrowAccount
       Inherits cBaseEscrowAccount

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub

	Public Function GetCurrentEscrowBalance() As Decimal
		' Reads the stored balance fresh, so it reflects adjustments made by the two methods
		' below.
		Return CDecFromObj(_DB.ExecuteScalar("SELECT EscrowBalance FROM tblEscrowAccount WITH (NOLOCK) WHERE EscrowAccountID=" & EscrowAccountID.ToString))
	End Function
       Public Sub AddToEscrow(ByVal Amount As Decimal)

           ' A negative amount becomes a subtraction of its absolute value, so -25.50 is written
           ' as EscrowBalance - 25.50 rather than with a sign inside the statement.
           If Amount < 0 Then
               _DB.ExecuteNonQuery("UPDATE tblEscrowAccount SET EscrowBalance = EscrowBalance - " & Math.Abs(Amount).ToString & " WHERE EscrowAccountID=" & EscrowAccountID.ToString)
           Else
               _DB.ExecuteNonQuery("UPDATE tblEscrowAccount SET EscrowBalance = EscrowBalance + " & Amount.ToString & " WHERE EscrowAccountID=" & EscrowAccountID.ToString)
           End If
       End Sub
       Public Sub SubtractFromEscrow(ByVal Amount As Decimal)

           ' Mirror of AddToEscrow, so -10 adds 10 to the balance.
           If Amount < 0 Then
               _DB.ExecuteNonQuery("UPDATE tblEscrowAccount SET EscrowBalance = EscrowBalance + " & Math.Abs(Amount).ToString & " WHERE EscrowAccountID=" & EscrowAccountID.ToString)
           Else

               _DB.ExecuteNonQuery("UPDATE tblEscrowAccount SET EscrowBalance = EscrowBalance - " & Amount.ToString & " WHERE EscrowAccountID=" & EscrowAccountID.ToString)
           End If
       End Sub
   End Class
