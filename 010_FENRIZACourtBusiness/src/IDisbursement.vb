Imports System.Collections.ObjectModel

''' <summary>
''' ALl collections of clasas that represent disbursements will have this collection in them
''' </summary>
''' <remarks></remarks>
Public Interface IDisbursementClass
	''' <summary>
	''' The collection type allows callers to add and remove disbursements.
	''' </summary>
	ReadOnly Property Disbursements() As Collection(Of IDisbursement)
End Interface

Public Interface IDisbursement
	Property Amount() As Decimal
	Property AmountPaid() As Decimal
	Property AmountOutstanding() As Decimal
	Property MasterGLID() As Integer
	ReadOnly Property TableID() As Integer
	''' <summary>
	''' Takes its own amount apart from Amount, so one GL record can cover less than the full
	''' disbursement.
	''' </summary>
	Function CreateGLRecord(ByVal pAmount As Decimal, ByVal pcTransactionDetail As cTransactionDetail) As cGLDetail
End Interface
