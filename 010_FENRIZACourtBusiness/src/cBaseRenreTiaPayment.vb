Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblRenreTiaPayment: one field per column that cRenreTiaPayment and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblRenreTiaPayment", _
              "tblRenreTiaPayment", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cRenreTiaPayment", _
              CollectionClassName:="cRenreTiaPayments", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblRenreTiaPayment Table")> _
Partial Public MustInherit Class cBaseRenreTiaPayment
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    Protected _RenreTiaPaymentID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentRenreTiaPayments() As cRenreTiaPayments
        Get
            Return CType(Me.ParentCollection, cRenreTiaPayments)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _RenreTiaPaymentID
        End Get
        Set(ByVal Value As Integer)
            _RenreTiaPaymentID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RenreTiaPaymentID" field changes.</summary>
    Public Event RenreTiaPaymentIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="RenreTiaPaymentID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RenreTiaPaymentID")> _
    Public Overridable Property RenreTiaPaymentID() As Integer
        Get
            Return _RenreTiaPaymentID
        End Get
        Set(ByVal Value As Integer)
            If _RenreTiaPaymentID <> Value Then
                Me.ValueChanged("RenreTiaPaymentID", _RenreTiaPaymentID, Value)
                _RenreTiaPaymentID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RenreTiaPaymentIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
