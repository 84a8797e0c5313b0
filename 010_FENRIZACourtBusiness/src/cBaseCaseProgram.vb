' Represents one row of the tblCaseProgram table as an abstract, serializable item class. The
' attribute names cCaseProgram as the single class and cCasePrograms as the collection, and leaves
' audit and modify enabled. Derived classes inherit one protected backing field per column, which
' the existing note marks as needed for loading. GlobalClass supplies the cGlobal context the item
' works against: it prefers a context set on this instance and otherwise falls back to the shared
' GlobalsShared.
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseProgram", "(tblCaseProgram table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Collection, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.IsItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseProgram", CollectionClassName:="cCasePrograms", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("(tblCaseProgram table has no MS_Description Extended Property) - Individual Row Class for the tblCaseProgram Table")> _
Partial Public MustInherit Class cBaseCaseProgram : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	''' <summary>
	''' Per-instance global context. While it is Nothing, GlobalClass returns GlobalsShared instead,
	''' so it only needs setting where an item must use a context other than the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The property checks the field on every read, so assigning _GlobalClass later
			' switches this item away from GlobalsShared at once. It returns Nothing only when
			' both the field and GlobalsShared are Nothing.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
		End Get
	End Property

#Region " Property Variables "
	'DO NOT COMMENT OUT - NEEDED FOR LOAD
	Protected _CaseProgramID As Integer
	''' <summary>
	''' Integer fields are value types and start at 0, not Nothing, so an unset CaseID reads as 0.
	''' </summary>
	Protected _CaseID As Integer
	Protected _ProgramType As String
	Protected _Status As String
	''' <summary>
	''' Date is a value type, so this and every other Date field holds Date.MinValue until it is
	''' assigned. It is never Nothing.
	''' </summary>
	Protected _RequiredBy As Date
	Protected _Complete As Boolean
	Protected _CompleteByUserID As Integer
	Protected _CompleteDate As Date
	Protected _CreateByUserID As Integer
	Protected _CreateDate As Date
	Protected _ModifyByUserID As Integer
	Protected _ModifyDate As Date
	''' <summary>
	''' The Text, Date, Money, Integer and Boolean groups each hold twenty numbered generic columns.
	''' Until they are loaded, the String fields are Nothing, the Decimal fields are 0 and the
	''' Boolean fields are False.
	''' </summary>
	Protected _Text1 As String
	Protected _Text2 As String
	Protected _Text3 As String
	Protected _Text4 As String
	Protected _Text5 As String
	Protected _Text6 As String
	Protected _Text7 As String
	Protected _Text8 As String
	Protected _Text9 As String
	Protected _Text10 As String
	Protected _Text11 As String
	Protected _Text12 As String
	Protected _Text13 As String
	Protected _Text14 As String
	Protected _Text15 As String
	Protected _Text16 As String
	Protected _Text17 As String
	Protected _Text18 As String
	Protected _Text19 As String
	Protected _Text20 As String
	Protected _Date1 As Date
	Protected _Date2 As Date
	Protected _Date3 As Date
	Protected _Date4 As Date
	Protected _Date5 As Date
	Protected _Date6 As Date
	Protected _Date7 As Date
	Protected _Date8 As Date
	Protected _Date9 As Date
	Protected _Date10 As Date
	Protected _Date11 As Date
	Protected _Date12 As Date
	Protected _Date13 As Date
	Protected _Date14 As Date
	Protected _Date15 As Date
	Protected _Date16 As Date
	Protected _Date17 As Date
	Protected _Date18 As Date
	Protected _Date19 As Date
	Protected _Date20 As Date
	Protected _Money1 As Decimal
	Protected _Money2 As Decimal
	Protected _Money3 As Decimal
	Protected _Money4 As Decimal
	Protected _Money5 As Decimal
	Protected _Money6 As Decimal
	Protected _Money7 As Decimal
	Protected _Money8 As Decimal
	Protected _Money9 As Decimal
	Protected _Money10 As Decimal
	Protected _Money11 As Decimal
	Protected _Money12 As Decimal
	Protected _Money13 As Decimal
	Protected _Money14 As Decimal
	Protected _Money15 As Decimal
	Protected _Money16 As Decimal
	Protected _Money17 As Decimal
	Protected _Money18 As Decimal
	Protected _Money19 As Decimal
	Protected _Money20 As Decimal
	Protected _Integer1 As Integer
	Protected _Integer2 As Integer
	Protected _Integer3 As Integer
	Protected _Integer4 As Integer
	Protected _Integer5 As Integer
	Protected _Integer6 As Integer
	Protected _Integer7 As Integer
	Protected _Integer8 As Integer
	Protected _Integer9 As Integer
	Protected _Integer10 As Integer
	Protected _Integer11 As Integer
	Protected _Integer12 As Integer
	Protected _Integer13 As Integer
	Protected _Integer14 As Integer
	Protected _Integer15 As Integer
	Protected _Integer16 As Integer
	Protected _Integer17 As Integer
	Protected _Integer18 As Integer
	Protected _Integer19 As Integer
	Protected _Integer20 As Integer
	Protected _Boolean1 As Boolean
	Protected _Boolean2 As Boolean
	Protected _Boolean3 As Boolean
	Protected _Boolean4 As Boolean
	Protected _Boolean5 As Boolean
	Protected _Boolean6 As Boolean
	Protected _Boolean7 As Boolean
	Protected _Boolean8 As Boolean
	Protected _Boolean9 As Boolean
	Protected _Boolean10 As Boolean
	Protected _Boolean11 As Boolean
	Protected _Boolean12 As Boolean
	Protected _Boolean13 As Boolean
	Protected _Boolean14 As Boolean
	Protected _Boolean15 As Boolean
	Protected _Boolean16 As Boolean
	Protected _Boolean17 As Boolean
	Protected _Boolean18 As Boolean
	Protected _Boolean19 As Boolean
	Protected _Boolean20 As Boolean
	''' <summary>
	''' Like the other Integer fields, this reads 0 until it is loaded or set.
	''' </summary>
	Protected _AssignedToPartyID As Integer
#End Region

#Region " Events "
#End Region

End Class
