' Decides which global settings object and database an abstract case-charge-sentence item uses,
' marks it as having a child table, maps its generic ID onto the sentence key field, and declares
' a change event for each stored field. The constructor hands the database to the base class,
' keeps a private global object or database only when it differs from the shared one, and then
' calls Init. GlobalClass falls back to the shared global whenever no private one was kept, so
' callers should read GlobalClass rather than _GlobalClass.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' if something other than Shared is used to create the class then it should be used for 
    ''' all reference functionality to the Global instance.  
    ''' If not this private variable should be Nothing and functionality should default to the Shared class
    ''' </summary>
    ''' <remarks></remarks>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing means "use the shared instance": an item built with New() keeps _GlobalClass
            ' as Nothing, so CourtDataLayer.GlobalsShared is returned.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#Region "Constructors"
    ''' <summary>
    ''' The base constructor receives pDB first, and the private fields are assigned only after it
    ''' returns.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' change to not shared if available
        If (Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal

        'change to not shared DB if specified
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after the global and database choices are stored, so any override of Init
        ' already sees them.
        Init()
    End Sub
    Public Sub New()
        ' Passes Nothing for both arguments, so neither a private global nor a private database is
        ' stored.
        Call Me.New(Nothing, Nothing)
    End Sub
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init, so this value is the one left in place once initialisation
        ' finishes.
        _HasChildTable = True
    End Sub
#End Region

    ''' <summary>
    ''' The attributes keep the property out of data binding and property browsers. If
    ''' ParentCollection is Nothing, the property returns Nothing; if ParentCollection holds an
    ''' incompatible type, CType throws InvalidCastException.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseChargeSentences() As cCaseChargeSentences
        Get
            Return CType(ParentCollection, cCaseChargeSentences)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes _CaseChargeSentenceID directly, so setting it here raises no
    ''' CaseChargeSentenceIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseChargeSentenceID
        End Get
        Set(ByVal value As Integer)
            _CaseChargeSentenceID = value
        End Set
    End Property

#Region " Primitive Properties "

#Region " CaseChargeSentenceID "

#Region "Events "

    ''' <summary>
    ''' Like every field event below, this uses the plain EventHandler signature, so a handler has
    ''' to read the new value from the sender because EventArgs carries none.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeSentenceID"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeSentenceIDChanged As EventHandler

#End Region

#End Region

#Region " CaseChargeID "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler

#End Region

#End Region

#Region " SentenceAction "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceAction"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceActionChanged As EventHandler

#End Region

#End Region

#Region " SentenceActionDate "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceActionDate"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceActionDateChanged As EventHandler

#End Region

#End Region

#Region " Active "

#Region "Events "

    ''' <summary>
    ''' A handler subscribed here hears only changes to Active, not to any other field.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event ActiveChanged As EventHandler

#End Region

#End Region

#Region " CourtDecisionDate "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""CourtDecisionDate"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtDecisionDateChanged As EventHandler

#End Region

#End Region

#Region " CourtActionTaken "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""CourtActionTaken"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtActionTakenChanged As EventHandler

#End Region

#End Region

#Region " DispositionPartyNameID "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""DispositionPartyNameID"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event DispositionPartyNameIDChanged As EventHandler

#End Region

#End Region

#Region " SentenceImposedDate "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceImposedDate"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceImposedDateChanged As EventHandler

#End Region

#End Region

#Region " SentenceEffectiveDate "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceEffectiveDate"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceEffectiveDateChanged As EventHandler

#End Region

#End Region

#Region " JudgeID "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event JudgeIDChanged As EventHandler

#End Region

#End Region

#Region " JurisdictionRetained "

#Region "Events "

    <System.ComponentModel.Description("Event fired when the value in the ""JurisdictionRetained"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event JurisdictionRetainedChanged As EventHandler

#End Region

#End Region

#Region " SentenceStatus "

#Region "Events "

    ''' <summary>
    ''' SentenceStatusChanged has its own event, separate from SentenceActionChanged, so code that
    ''' watches both fields must subscribe to each.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceStatus"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceStatusChanged As EventHandler

#End Region

#End Region

#End Region

End Class
