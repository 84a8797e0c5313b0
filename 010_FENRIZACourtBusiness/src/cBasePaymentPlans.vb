' Defines the abstract base collection of payment-plan items for one table, with a primary-key
' load through parameterized SQL and an in-memory lookup over the items already loaded. The
' constructor stores the database and global context only when they differ from the shared
' defaults, and GlobalClass falls back to the shared context otherwise. Three parent party
' references are plain settable fields that stay Nothing unless a caller assigns them. Dispose
' runs the base disposal first and then releases those references and the stored context.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<[Serializable]>
<FENRIZATableInfo("tblPaymentPlan", "Stores information about a payment plan.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlan", CollectionClassName:="cPaymentPlans", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cPaymentPlan objects for tblPaymentPlan Table - Stores information about a payment plan.")>
Public MustInherit Class cBasePaymentPlans
    Inherits FENRIZABaseClassCollection(Of cPaymentPlan)
    ''' <summary>
    ''' Stays Nothing when the shared context or no context was passed in, which is what makes
    ''' GlobalClass use the shared one.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_PartyFromDisplayPayeePartyID As cParty = Nothing
    Protected _FKP_PartyFromCheckPayeePartyID As cParty = Nothing
    Protected _FKP_PartyFromPartyID As cParty = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing the context only when it is not the shared instance keeps default-built
        ' collections following CourtDataLayer.GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' When the database is Nothing or the shared one, _DB_ is left as the base constructor set
        ' it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is called after the context and database fields are assigned, so it runs with them
        ' already in place.
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
<IndexInfoItem("PK_tblPaymentPlan", "", True, True, True, "tblPaymentPlan", "PaymentPlanID")>
<System.ComponentModel.Description("Load a collection based on the PK_tblPaymentPlan index on the PaymentPlanID column (PRIMARY KEY)")>
<System.ComponentModel.Category("IndexBasedLoadBy")>
Public Overridable Function LoadByPaymentPlanID(ByVal pPaymentPlanID As Integer) As Integer

' Columns come from GetCSVListofDBFields and the table from GetTableName, and the NOLOCK hint
' reads without waiting on locks, so uncommitted rows can appear.
Dim sSQL As String = "SELECT " & GetCSVListofDBFields() &
" FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
Dim cm As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
' The key travels as a command parameter rather than being spliced into the SQL text.
cm.Parameters.Add(_DB.Param("@PaymentPlanID", pPaymentPlanID))
' Whatever Load returns is passed back unchanged to the caller.
Dim i As Integer = Load(cm)
cm.Dispose()
Return i

End Function


<System.ComponentModel.Description("Get an object in this collection based on the PK_tblPaymentPlan index on the PaymentPlanID column (PRIMARY KEY)")>
<System.ComponentModel.Category("IndexBasedGetBy")>
Public Overridable Function GetByPaymentPlanID(ByVal pPaymentPlanID As Integer) As cPaymentPlan

' Searches only the items already in memory and does not touch the database, so it returns Nothing
' until a load has filled the collection. If several items share the ID, the first in enumeration
' order wins.
Return (From o As cPaymentPlan In Me
			Where o.PaymentPlanID = pPaymentPlanID).FirstOrDefault()

End Function


    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPaymentPlan", "DisplayPayeePartyID", "tblPaymentPlan", "PartyID", ParentLink:=True, CascadeSave:=True)>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ListBindable(False)>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("ForeignKeyParent")>
    Public Overridable Property ParentPartyFromDisplayPayeePartyID() As cParty
        Get
            ' Holds only what a caller assigned through the setter, so it is Nothing for a
            ' collection loaded on its own.
            Return _FKP_PartyFromDisplayPayeePartyID
        End Get
        Set(value As cParty)
            _FKP_PartyFromDisplayPayeePartyID = value
        End Set
    End Property
    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPaymentPlan", "CheckPayeePartyID", "tblPaymentPlan", "PartyID", ParentLink:=True, CascadeSave:=True)>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ListBindable(False)>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("ForeignKeyParent")>
    Public Overridable Property ParentPartyFromCheckPayeePartyID() As cParty
        Get
            ' Like the display payee parent, this is a plain field with no loading behind it.
            Return _FKP_PartyFromCheckPayeePartyID
        End Get
        Set(value As cParty)
            _FKP_PartyFromCheckPayeePartyID = value
        End Set
    End Property
    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblPaymentPlan", "PartyID", "tblPaymentPlan", "PartyID", ParentLink:=True, CascadeSave:=True)>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ListBindable(False)>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("ForeignKeyParent")>
    Public Overridable Property ParentPartyFromPartyID() As cParty
        Get
            ' Returns the party linked through PartyID only after a caller has set it.
            Return _FKP_PartyFromPartyID
        End Get
        Set(value As cParty)
            _FKP_PartyFromPartyID = value
        End Set
    End Property

    ''' <summary>
    ''' The base disposal runs before the parent references and context are cleared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Dropping these references lets the parent party objects be released once nothing else
        ' holds them.
        _FKP_PartyFromDisplayPayeePartyID = Nothing
        _FKP_PartyFromCheckPayeePartyID = Nothing
        _FKP_PartyFromPartyID = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
