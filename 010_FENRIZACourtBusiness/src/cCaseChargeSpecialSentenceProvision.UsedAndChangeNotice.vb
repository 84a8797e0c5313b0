''' <summary>
''' Adds an in-memory Used flag to the generated special sentence provision row and pushes changes
''' of its SpecialSentenceProvision value up to the owning case charge. When the base class raises
''' PropertyChanged for that property, the handler goes from this row to its parent collection, then
''' to that collection's ParentCaseCharge, and calls JailBookingDataChanged. If either parent is
''' Nothing, the notification is skipped.
''' </summary>
<System.ComponentModel.Description("Stores information regarding special sentence provisions for a casecharge. - Individual Row Class for the tblCaseChargeSpecialSentenceProvision Table")> _
Public Class cCaseChargeSpecialSentenceProvision
    Inherits cBaseCaseChargeSpecialSentenceProvision

#Region " Class Data"

    ''' <summary>
    ''' Both constructors start this at True, and after that only the Used setter changes it.
    ''' </summary>
    Private _used As Boolean

#End Region

#Region " Constructors & Initializer"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _used = True
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        _used = True
    End Sub

#End Region

#Region " Properties"

    Public Property Used() As Boolean
        Get
            Return _used
        End Get
        Set(ByVal value As Boolean)
            _used = value
        End Set
    End Property

#End Region

#Region " Event Handlers For Notifying the Case Charges' Parent of data change for Bond/Jail Booking Generation"

    Private Sub HandlePropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        Select Case e.PropertyName
            Case "SpecialSentenceProvision"
                ' Changes to any other property name are ignored here.
                If Me.ParentCaseChargeSpecialSentenceProvisions IsNot Nothing AndAlso Me.ParentCaseChargeSpecialSentenceProvisions.ParentCaseCharge IsNot Nothing Then Me.ParentCaseChargeSpecialSentenceProvisions.ParentCaseCharge.JailBookingDataChanged()
        End Select
    End Sub
#End Region

End Class
