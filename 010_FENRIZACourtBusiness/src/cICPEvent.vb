' Concrete row class for tblICPEvent that adds nothing to cBaseICPEvent beyond public constructors
' forwarding to it, plus an empty part of the cICPEvents collection class.
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting

#Region "Class cICPEvent: FENRIZABaseClassItem"
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo( _
	"tblICPEvent", "Holds relevant data pertaining to an event that has processed " _
	& "in In Court Processing.", _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Item, _
	FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
	SingleClassName:="cICPEvent", CollectionClassName:="cICPEvents", _
	HasGlobalPointer:=True)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Holds relevant data pertaining to an event that has processed in In Court Processing. - Individual Row Class for the tblICPEvent Table")> _
Public Class cICPEvent
	Inherits cBaseICPEvent

	''' <summary>
	''' Both constructors forward unchanged, so the base rules for choosing the shared or a supplied
	''' database and cGlobal apply here as well.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

End Class
#End Region

#Region "cICPEvents: FENRIZABaseClass"
Partial Public Class cICPEvents

End Class
#End Region
