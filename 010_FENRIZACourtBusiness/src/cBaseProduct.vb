' Abstract row class for tblProduct that holds one product's fields, reports each edit to the base
' class's ValueChanged and raises a Changed event for each field. Both constructors run the base
' constructor first and then Init, which resets every field to its default: ProductName "UNKNOWN",
' zero integers and Date Nothing. Each property setter follows the same order: leave on an equal
' value, normalize and check strings, pass the old and new values to ValueChanged, store the
' value, then raise the event unless _bSuppressDirty is set. A global pointer is kept only when a
' caller passes one other than GlobalsShared. Otherwise GlobalClass falls back to GlobalsShared,
' and Dispose clears the stored pointer.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Base Class for Individual instance or NEW Row for the TABLE: tblProduct
''' </summary>
''' <remarks></remarks>
<Serializable(), _
FENRIZATableInfo("tblProduct", "Stores product information.  When a customer buys a product from us, an instance of this is inherited by cCustomerProduct.", FENRIZATableInfo.eClassType.IndividualTable, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cProduct", CollectionClassName:="cProducts")> _
  Partial Public MustInherit Class cBaseProduct
    Inherits SharedRemoting.FENRIZABaseClassItem
#Region "Class Globals"
    Implements IHaveFENRIZAClassGlobalPointer

    ''' <summary>
    ''' Holds a caller-supplied global only when it differs from GlobalsShared, and stays Nothing
    ''' otherwise so the getter can fall back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing

    <Category("Global Pointer"), Description("Global Pointer.")> _
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            ' For example, an object built with the parameterless constructor, or with pGlobal set
            ' to GlobalsShared, has no stored pointer, so GlobalsShared is returned.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared 'Use Global Stored Shared Pointer.
        End Get
    End Property
    ''' <summary>
    ''' Explicit private interface implementation: callers holding IHaveFENRIZAClassGlobalPointer
    ''' get the same value with the same fallback, typed as Object.
    ''' </summary>
    Private ReadOnly Property IHaveFENRIZAClassGlobalPointer_GlobalClass() As Object Implements FENRIZA.SharedRemoting.IHaveFENRIZAClassGlobalPointer.GlobalClass
        Get
            Return GlobalClass
        End Get
    End Property

#End Region
    ''' <summary>
    ''' pDB goes to the base constructor first, and pGlobal is stored only when it is not Nothing
    ''' and is not the shared global.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        'Verify and Assign Global.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Tie into TSQL Utility, Verify the Assignment is Correct.
        If Me.DBUtility IsNot pDB AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init is Overridable, so a subclass override runs here, inside the base constructor,
        ' before the subclass's own field initializers and constructor body have run.
        Init() 'Init Data.
    End Sub
    ''' <summary>
    ''' The parameterless form passes no database or global to the base, so GlobalClass resolves to
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init() 'Init Data.
    End Sub

#Region "Object Specific Variables - Internal Variables for all DB Fields"

    ''' <summary>
    ''' Backing fields hold the current column values, and the setters overwrite them only after
    ''' ValueChanged has received the old value.
    ''' </summary>
    Protected _ProductID As Integer = 0
    Protected _ProductName As String = String.Empty
    Protected _MaxUseCount As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Nothing on a Date is its default value (DateTime.MinValue), which Init also assigns when no
    ''' audit date is set yet.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region
    ''' <summary>
    ''' Initialize Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Overloads Sub Init()
        ' Base state is reset first and then this class's fields, so a later call to Init returns
        ' the object to a new-row state with ProductName "UNKNOWN" and MaxUseCount 0.
        MyBase.Init()
        Const CS_DEFAULT_Product_Name As String = "UNKNOWN"
        Const CI_DEFAULT_MaxUse_Count As Integer = 0

        '==Put all Init Code Here, that need not be called more than once.
        '==and all variables to their empty state.
        _HasChildTable = False
        ' These assignments write the fields directly instead of going through the setters, so
        ' Init records nothing through ValueChanged and raises no Changed events.
        _ProductID = 0 'Primary Key. 
        _ProductName = CS_DEFAULT_Product_Name
        _MaxUseCount = CI_DEFAULT_MaxUse_Count
        _CreateByUserID = 0 'Per Record Audit field.
        _CreateDate = Nothing 'Per Record Audit field.
        _ModifyByUserID = 0 'Per Record Audit field.
        _ModifyDate = Nothing 'Per Record Audit field.

    End Sub 'Init


#Region "Parent Collection Item Convenience Function."
    ''' <summary>
    ''' Returns the Parent Collection of this line item IF the parent exists.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentProducts() As cProducts
        Get
            ' DirectCast returns Nothing when there is no parent collection, and throws
            ' InvalidCastException if the parent is some other list type.
            Return DirectCast(Me.ParentCollection, cProducts)
        End Get
    End Property
#End Region

#Region "Virtual _ID - Primary Key."
    ''' <summary>
    ''' ID reads and writes the same field as ProductID, but its setter bypasses ValueChanged and
    ''' raises no ProductIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _ProductID  ' Same as Me.ProductID
        End Get
        Set(ByVal Value As Integer)
            _ProductID = Value
        End Set
    End Property
#End Region
#Region "FieldProperty Variables"
#Region "ProductID - FieldProperty Variable"
    <DBColumn(False, DbType.Int32, True, "", False, "", 4, "", False, "int", OBTS:=True, Description:="The primary key for this Product record.", ColumnName:="ProductID"), Category("Database Fields"), Description("The primary key for this Product record.")> _
    Public Overridable Property ProductID() As Integer
        Get
            Return _ProductID
        End Get
        Set(value As Integer)
            ' An equal value exits here, so assigning the current key again neither calls
            ' ValueChanged nor raises the event.
            If _ProductID = value Then Exit Property
            ' ValueChanged is called before the assignment so it receives the old value alongside
            ' the new one.
            ValueChanged(DBColumnNames.ProductID, _ProductID, value)
            _ProductID = value
            ' _bSuppressDirty silences only the event, because ValueChanged above has already been
            ' called.
            If Not _bSuppressDirty Then RaiseEvent ProductIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "ProductName - FieldProperty Variable"
    ''' <summary>
    ''' Friendly product name.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks> </remarks>

    <DBColumn(False, DbType.AnsiString, False, "UNKNOWN", False, "", 50, "", False, "varchar", OBTS:=True, Description:="Friendly product name.", ColumnName:="ProductName"), Category("Database Fields"), Description("Friendly product name.  - ")> _
    Public Overridable Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(value As String)
            ' VB string equality treats Nothing and empty as equal, so assigning Nothing to an
            ' empty name exits here. The comparison uses the untrimmed value, so "Widget " differs
            ' from a stored "Widget" and continues.
            If _ProductName = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' Length is checked before trimming, so a 52-character value with two trailing spaces
            ' throws even though its trimmed form is 50 characters.
            If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged(DBColumnNames.ProductName, _ProductName, value)
            ' Only the trimmed text is stored, so reading ProductName after setting " Widget "
            ' returns "Widget".
            _ProductName = value.Trim 'FieldProperty Trim
            If Not _bSuppressDirty Then RaiseEvent ProductNameChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "MaxUseCount - FieldProperty Variable"
    <DBColumn(False, DbType.Int32, False, "0", False, "", 4, "", False, "int", OBTS:=True, Description:="The Maximum allowed number of uses for this product.", ColumnName:="MaxUseCount"), Category("Database Fields"), Description("The Maximum allowed number of uses for this product.")> _
    Public Overridable Property MaxUseCount() As Integer
        Get
            Return _MaxUseCount
        End Get
        Set(value As Integer)
            ' Any Integer is stored as given, including zero and negative values, and only an
            ' unchanged value is skipped.
            If _MaxUseCount = value Then Exit Property
            ValueChanged(DBColumnNames.MaxUseCount, _MaxUseCount, value)
            _MaxUseCount = value
            If Not _bSuppressDirty Then RaiseEvent MaxUseCountChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "CreateByUserID - FieldProperty Variable"
    ''' <summary>
    ''' The audit columns use the same setter sequence as the data fields, so assigning them also
    ''' calls ValueChanged and raises their events.
    ''' </summary>
    <DBColumn(True, DbType.Int32, False, "", False, "", 4, "", False, "int", OBTS:=True, Description:="The user that created this record.", ColumnName:="CreateByUserID"), Category("Database Fields"), Description("The user that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(value As Integer)
            If _CreateByUserID = value Then Exit Property
            ValueChanged(DBColumnNames.CreateByUserID, _CreateByUserID, value)
            _CreateByUserID = value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "CreateDate - FieldProperty Variable"
    <DBColumn(True, DbType.DateTime, False, "", False, "", 8, "", False, "datetime", OBTS:=True, Description:="The date/time this record was created.", ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(value As Date)
            ' Assigning Nothing to a CreateDate that is still at its default matches
            ' DateTime.MinValue and exits without recording a change.
            If _CreateDate = value Then Exit Property
            ValueChanged(DBColumnNames.CreateDate, _CreateDate, value)
            _CreateDate = value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "ModifyByUserID - FieldProperty Variable"
    <DBColumn(True, DbType.Int32, False, "", False, "", 4, "", False, "int", OBTS:=True, Description:="The last user to modify this record. ", ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("The last user to modify this record. ")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(value As Integer)
            If _ModifyByUserID = value Then Exit Property
            ValueChanged(DBColumnNames.ModifyByUserID, _ModifyByUserID, value)
            _ModifyByUserID = value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "ModifyDate - FieldProperty Variable"
    <DBColumn(True, DbType.DateTime, False, "", False, "", 8, "", False, "datetime", OBTS:=True, Description:="The last date/time this record was modified.", ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(value As Date)
            If _ModifyDate = value Then Exit Property
            ValueChanged(DBColumnNames.ModifyDate, _ModifyDate, value)
            _ModifyDate = value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region

#End Region

#Region "Events - FieldChanged"
#Region "ProductID - FieldProperty FieldEvent Changed"
    ''' <summary>
    ''' Each Changed event is raised with Me as sender and EventArgs.Empty after the new value is
    ''' stored, so handlers that read the property see the new value.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ProductID"" property changes.")> _
    Public Event ProductIDChanged As EventHandler
#End Region
#Region "ProductName - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ProductName"" property changes.")> _
    Public Event ProductNameChanged As EventHandler
#End Region
#Region "MaxUseCount - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""MaxUseCount"" property changes.")> _
    Public Event MaxUseCountChanged As EventHandler
#End Region
#Region "CreateByUserID - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region
#Region "CreateDate - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
#End Region
#Region "ModifyByUserID - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region
#Region "ModifyDate - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#End Region

#Region " IDisposable Support "

    ''' <summary>
    ''' Base disposal runs first, and because _GlobalClass is cleared afterwards, GlobalClass on a
    ''' disposed object returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
