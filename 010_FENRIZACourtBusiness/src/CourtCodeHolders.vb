Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Code holders the business classes read by a holder name (BMDLEnums.ReceiptMode,
''' cCourtSystemSettings.PaymentMethods, ...). Where a column or setting documents its codes, the
''' values follow that description.
''' </summary>
Public NotInheritable Class BMDLEnums

	''' <summary>The cashier's receipt modes, with the codes of ReceiptMode.</summary>
	Public Enum ReceiptMode
		NewTransaction = Global.FENRIZA.Court.Business.ReceiptMode.NewTransaction
		ExisitingTransaction = Global.FENRIZA.Court.Business.ReceiptMode.ExisitingTransaction
		EditTransaction = Global.FENRIZA.Court.Business.ReceiptMode.EditTransaction
		BatchTransaction = Global.FENRIZA.Court.Business.ReceiptMode.BatchTransaction
		ExistingBatchTransaction = Global.FENRIZA.Court.Business.ReceiptMode.ExistingBatchTransaction
		EditBatchTransaction = Global.FENRIZA.Court.Business.ReceiptMode.EditBatchTransaction
		UnpostedTransaction = Global.FENRIZA.Court.Business.ReceiptMode.UnpostedTransaction
		CheckedOut = Global.FENRIZA.Court.Business.ReceiptMode.CheckedOut
		None = Global.FENRIZA.Court.Business.ReceiptMode.None
	End Enum

	''' <summary>tblFeeDisbursement.FeeDisbursementType codes; bail bond fees are the Bond code (4).</summary>
	Public Enum FeeDisbursementType As Short
		CourtCost = 0
		Fine = 1
		NonCaseFee = 2
		Restitution = 3
		BailBondFees = 4
		Interest = 9
	End Enum

	''' <summary>tblFee.FeeType codes: a non-group fee is a Non-Case Fee (2).</summary>
	Public Enum FeeCategory As Short
		CourtCost = 0
		Fine = 1
		NonGroup = 2
	End Enum

	''' <summary>tblFeeDisbursement.FeeCalculationType code of the fee added for a payment plan.</summary>
	Public Enum FeeCalculationType As Short
		None = 0
		PaymentPlanFee = 9
	End Enum

End Class

''' <summary>
''' Setting PaymentMethod: 0 = ORIGINAL, 1 = PRORATA, 2 = Disburse Across Fees Based On Priority.
''' </summary>
Public NotInheritable Class cCourtSystemSettings
	Public Enum PaymentMethods As Integer
		Original = 0
		ProRata = 1
		ByPriority = 2
	End Enum
End Class

''' <summary>The same PaymentMethod setting codes; paying all fees in order is the original method.</summary>
Public NotInheritable Class BMSettings
	Public Enum PaymentMethodOption As Integer
		PayAll = 0
		ProRata = 1
		ByPriority = 2
	End Enum
End Class

''' <summary>tblFeeDisbursement.FeeDisbursementType code that bond and cash payments disburse to (Bond, 4).</summary>
Public NotInheritable Class DBConstants
	Public Enum DisbType As Short
		BondAndCash = 4
	End Enum
End Class

''' <summary>tblPartyName.PartyNameType: 0 = the primary name, 1 = an alias.</summary>
Public NotInheritable Class FENRIZAEnums
	Public Enum NameType As Integer
		PrimaryName = 0
		AliasName = 1
	End Enum
End Class

''' <summary>
''' XML serialization of request objects.
''' </summary>
Public NotInheritable Class FENRIZAXmlSerialization
	''' <summary>
	''' The object serialized with XmlSerializer as UTF-8 XML (declaration included), using the given
	''' namespaces.
	''' </summary>
	Public Shared Function SerializeUtf8(ByVal pObject As Object, ByVal pNamespaces As XmlSerializerNamespaces) As String
		Dim serializer As New XmlSerializer(pObject.GetType())
		Using ms As New MemoryStream()
			Using writer As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
				serializer.Serialize(writer, pObject, pNamespaces)
			End Using
			Return Encoding.UTF8.GetString(ms.ToArray())
		End Using
	End Function
End Class
