' Base classes for a collection of cRelatedCaseBond rows and for a single row, which the
' attributes map to the tblRelatedCaseBond table. The collection can hold references to a parent
' case bond and a parent case. The item keeps each column in a protected field. Every column
' setter except ID only acts when the value differs: it calls ValueChanged with the old and new
' values, stores the value, then raises the column's Changed event unless _bSuppressDirty is set.
' Both classes resolve their global object and database through the CourtDataLayer shared
' instances unless the constructor is given different ones. Both constructors call Init last.
Imports ElvaRo

''' <summary>
''' The attribute marks this class as the Collection side of tblRelatedCaseBond and names
''' cRelatedCaseBond and cRelatedCaseBonds as its single and collection classes. The class is
''' MustInherit, so it is only used through a derived class.
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblRelatedCaseBond","(tblRelatedCaseBond table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRelatedCaseBond", CollectionClassName:="cRelatedCaseBonds", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False),System.ComponentModel.Description("Collection of cRelatedCaseBond objects for tblRelatedCaseBond Table - (tblRelatedCaseBond table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseRelatedCaseBonds
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cRelatedCaseBond)

#Region "Parent Colleciton Class"
    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global object other than the shared one, so
    ''' Nothing here means "use the shared globals".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to CourtDataLayer.GlobalsShared, so callers always get the shared
            ' instance when no separate global object was supplied.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
            Return _GlobalClass
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The base constructor runs first with pDB. A private global or database is stored only when
    ''' it is non-null and differs from the shared one. Passing Nothing or the shared instances
    ''' therefore leaves the fallback behaviour in place. Init is called after these assignments so
    ''' it can see them.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub
    ''' <summary>
    ''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to the shared globals; the database
    ''' is whatever the parameterless base constructor sets up.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

#Region "Parents, If Defined"
    ''' <summary>
    ''' Holds the owning case bond only when something assigns ParentCaseBond, for example when this
    ''' collection is loaded as a child. Otherwise it stays Nothing.
    ''' </summary>
    Protected _FKP_CaseBond As cCaseBond = Nothing
    ''' <summary>
    ''' The ForeignKeyTable attribute ties this parent to the CaseBondID column with ParentLink and
    ''' CascadeSave both True. The ComponentModel attributes keep the property out of data binding
    ''' and property browsers.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblRelatedCaseBond", "CaseBondID", "tblRelatedCaseBond", "CaseBondID", ParentLink:=True, CascadeSave:=True), _
    System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), System.ComponentModel.Description("Returns a Single cCaseBond Item from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseBond() As cCaseBond
        Get
            Return _FKP_CaseBond
        End Get
        Set(ByVal value As cCaseBond)
            _FKP_CaseBond = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the owning case under the same rule as _FKP_CaseBond: it is Nothing unless ParentCase
    ''' is assigned.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing
    ''' <summary>
    ''' Same ForeignKeyTable pattern as ParentCaseBond, but keyed on the CaseID column.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblRelatedCaseBond", "CaseID", "tblRelatedCaseBond", "CaseID", ParentLink:=True, CascadeSave:=True), _
    System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Runs the base disposal first, then drops the parent and global references so this collection
    ''' no longer keeps those objects reachable.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CaseBond = Nothing
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub

End Class

#Region "Item Class"

''' <summary>
''' Same table mapping as the collection attribute but marked as the Item side, so this class
''' describes one tblRelatedCaseBond row.
''' </summary>
<Serializable(), ComponentModel.Category("Foreign Parents"),FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblRelatedCaseBond","(tblRelatedCaseBond table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRelatedCaseBond", CollectionClassName:="cRelatedCaseBonds", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),System.ComponentModel.Description("(tblRelatedCaseBond table has no MS_Description Extended Property) - Individual Row Class for the tblRelatedCaseBond Table")> Public MustInherit Class cBaseRelatedCaseBond
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Parent Collection Class"
    ''' <summary>
    ''' Nothing means the shared globals are used; it follows the same rule as the collection's
    ''' field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared globals when no separate instance was stored.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
            Return _GlobalClass
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Mirrors the collection constructor. The base is built with pDB, then a private global or
    ''' database is kept only if it is non-null and not the shared instance, and Init runs last.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub
    ''' <summary>
    ''' Parameterless form: no private global is stored, so GlobalClass returns
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub
    ''' <summary>
    ''' Calls the base Init first, then sets _HasChildTable to False, so this value wins over
    ''' anything the base sets.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub


#Region "Parent Type Collection, if Available"
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentRelatedCaseBonds() As cRelatedCaseBonds
        Get
            ' Casts the base ParentCollection to cRelatedCaseBonds. It yields Nothing when the
            ' item has no parent collection, and throws InvalidCastException if the parent
            ' collection is of another type.
            Return CType(ParentCollection, cRelatedCaseBonds)
        End Get
    End Property
#End Region

#Region "CORE Properties"

#Region "Primary Key"

    ''' <summary>
    ''' Reads and writes _RelatedCaseBondID directly. Unlike the RelatedCaseBondID property, setting
    ''' ID does not call ValueChanged or raise RelatedCaseBondIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _RelatedCaseBondID
        End Get
        Set(ByVal value As Integer)
            _RelatedCaseBondID = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The defaults (0 for integers, String.Empty, Date.MinValue) are the values a new row holds
    ''' until its properties are assigned.
    ''' </summary>
    Protected _RelatedCaseBondID As Integer = 0 'Primary key/identity field for tblRelatedCaseBond
    Protected _CaseBondID As Integer = 0 'CaseBondID from tblCaseBond
    Protected _CaseID As Integer = 0 'CaseID from tblCase
    Protected _CaseChargeID As Integer = 0 'CaseChargeID bond is related to.
    Protected _RelationshipType As String = String.Empty 'Type of relationship, ex Consecutive or Concurrent.
    Protected _CreateByUserID As Integer = 0 'Party ID that created this record.
    Protected _CreateDate As Date = Date.MinValue 'The date/time this record was created.
    Protected _ModifyByUserID As Integer = 0 'Party ID that last modified this record.
    Protected _ModifyDate As Date = Date.MinValue 'The last date/time this record was modified.

#Region "Events"

    ''' <summary>
    ''' Event fired when the value in the "RelatedCaseBondID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""RelatedCaseBondID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event RelatedCaseBondIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseBondID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseBondID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseBondIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseChargeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseChargeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RelationshipType" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""RelationshipType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event RelationshipTypeChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
#End Region


    ''' <summary>
    ''' The first DBColumn argument is False here and True on every other column. Setting the same
    ''' value does nothing, so no change is recorded and no event fires.
    ''' </summary>
    <System.ComponentModel.Description("Primary key/identity field for tblRelatedCaseBond"), FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Primary key/identity field for tblRelatedCaseBond", ColumnName:="RelatedCaseBondID", OBTS:=False, MaxLength:=4, DefaultValue:="", NativeType:="int"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property RelatedCaseBondID() As Integer
        Get
            Return _RelatedCaseBondID
        End Get
        Set(ByVal value As Integer)
            ' The equality guard keeps repeated assignments from calling ValueChanged or raising
            ' events.
            If _RelatedCaseBondID <> value Then
                ' ValueChanged is called before the field is overwritten, so it still receives the
                ' previous value as the old one.
                Call ValueChanged("RelatedCaseBondID", _RelatedCaseBondID, value)
                _RelatedCaseBondID = value
                ' The event is raised only after the field holds the new value, so handlers
                ' reading the property see the update. When _bSuppressDirty is True the value is
                ' still stored, but no event is raised.
                If _bSuppressDirty = False Then RaiseEvent RelatedCaseBondIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("CaseBondID from tblCaseBond"), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseBondID from tblCaseBond", ColumnName:="CaseBondID", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", NativeType:="int"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseBondID() As Integer
        Get
            Return _CaseBondID
        End Get
        Set(ByVal value As Integer)
            ' Same change pattern as RelatedCaseBondID: compare, report old and new to
            ' ValueChanged, store, then raise the event unless suppressed.
            If _CaseBondID <> value Then
                Call ValueChanged("CaseBondID", _CaseBondID, value)
                _CaseBondID = value
                If _bSuppressDirty = False Then RaiseEvent CaseBondIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("CaseID from tblCase"), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase", ColumnName:="CaseID", OBTS:=False, MaxLength:=4, DefaultValue:="", NativeType:="int"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Integer)
            ' Same change pattern; the attribute gives CaseID no database default, unlike
            ' CaseBondID's ((0)).
            If _CaseID <> value Then
                Call ValueChanged("CaseID", _CaseID, value)
                _CaseID = value
                If _bSuppressDirty = False Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("CaseChargeID bond is related to."), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseChargeID bond is related to.", ColumnName:="CaseChargeID", OBTS:=False, MaxLength:=4, DefaultValue:="", NativeType:="int"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal value As Integer)
            ' Same change pattern for the CaseChargeID column.
            If _CaseChargeID <> value Then
                Call ValueChanged("CaseChargeID", _CaseChargeID, value)
                _CaseChargeID = value
                If _bSuppressDirty = False Then RaiseEvent CaseChargeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Type of relationship, ex Consecutive or Concurrent."), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of relationship, ex Consecutive or Concurrent.", ColumnName:="RelationshipType", OBTS:=False, MaxLength:=50, DefaultValue:="", NativeType:="varchar"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property RelationshipType() As String
        Get
            Return _RelationshipType
        End Get
        Set(ByVal value As String)
            ' The comparison uses the untrimmed incoming value. For example, assigning "Concurrent
            ' " when "Concurrent" is stored counts as a change. ValueChanged and the event both
            ' fire, yet the stored text ends up the same after Trim.
            If _RelationshipType <> value Then
                ' The 50-character limit matches the varchar MaxLength in the attribute and is
                ' checked before trimming. For example, 48 characters plus 3 trailing spaces (51)
                ' throws, even though 48 would be stored. The exception carries the value, the
                ' limit, the table name and the current accessor's method name.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed value, while the field below stores the
                ' trimmed one.
                Call ValueChanged("RelationshipType", _RelationshipType, value)
                _RelationshipType = value.Trim
                If _bSuppressDirty = False Then RaiseEvent RelationshipTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Party ID that created this record."), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", ColumnName:="CreateByUserID", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", NativeType:="int"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' Same change pattern for the creating party's ID; 0 is the in-memory default,
            ' matching the column default ((0)).
            If _CreateByUserID <> value Then
                Call ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("The date/time this record was created."), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", ColumnName:="CreateDate", OBTS:=False, MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' Date.MinValue is the unset value in memory; the column default getdate() appears
            ' only in the attribute.
            If _CreateDate <> value Then
                Call ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("Party ID that last modified this record."), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", ColumnName:="ModifyByUserID", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", NativeType:="int"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            ' Same change pattern for the last modifying party's ID.
            If _ModifyByUserID <> value Then
                Call ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <System.ComponentModel.Description("The last date/time this record was modified."), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", ColumnName:="ModifyDate", OBTS:=False, MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Same change pattern; like CreateDate, ModifyDate starts at Date.MinValue until
            ' assigned.
            If _ModifyDate <> value Then
                Call ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The base disposal runs first, then only the global reference is cleared, since the item
    ''' holds no parent fields of its own.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
#End Region
