' Represents one row of tblBank as an abstract base class, keeping each column in a protected
' backing field behind an overridable property. Every column setter acts only when the new value
' differs from the stored one. It then reports the old and new values to ValueChanged before
' assigning, and raises that column's change event unless _bSuppressDirty is set. String setters
' also reject values over the column's maximum length and store the value trimmed. Both
' constructors end in Init, which marks the row as having no child table, and GlobalClass falls
' back to GlobalsShared whenever no separate global was kept for this row.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The attribute carries the table metadata for tblBank, including the single and collection class
''' names cBank and cBanks that ParentBanks relies on when it casts its parent collection.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblBank", "Check accounts to Bank Link", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBank", CollectionClassName:="cBanks", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
 System.ComponentModel.Category("Foreign Parents"), _
 System.ComponentModel.Description("Check accounts to Bank Link - Individual Row Class for the tblBank Table")> _
Public MustInherit Class cBaseBank
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region " Class Variables for cBaseBank"

    ''' <summary>
    ''' Holds a global object only when a caller supplied one other than GlobalsShared; it stays
    ''' Nothing otherwise, so read GlobalClass instead of this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ' Database Fields
    Protected _BankID As Int32 = 0

    ''' <summary>
    ''' String columns start as String.Empty rather than Nothing, so the first comparison in each
    ''' setter has a real string to compare against.
    ''' </summary>
    Protected _RoutingNumber As String = String.Empty
    Protected _BankName As String = String.Empty
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _City As String = String.Empty
    Protected _State As String = String.Empty
    Protected _Zip As String = String.Empty
    ''' <summary>
    ''' Integer columns start at 0 and dates at Date.MinValue, so an unset value cannot be told
    ''' apart from a stored zero or minimum date by value alone.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Date.MinValue

#End Region 'Class Variables for cBaseBank

#Region " New Constructors for cBaseBank"

    ''' <summary>
    ''' Returns the row's own global object when one was kept, else the shared GlobalsShared
    ''' instance, so callers always go through this property and never need a null check.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Stores the given global object and database only when they differ from the shared ones. As a
    ''' result, rows built from the shared instances carry no per-row references.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' Passing Nothing or GlobalsShared leaves _GlobalClass as Nothing, which makes GlobalClass
        ' return GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' database too
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            ' Only reached when pDB is non-null and not DataBaseShared, so a row created against
            ' another database keeps that database in _DB_.
            _DB_ = pDB
        End If

        ' Init runs last, after the global and database references are settled.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless form passes nothing to the base and relies on the shared global and
    ''' database. Serialization and designers can use it.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Init()
    End Sub

    ''' <summary>
    ''' Overriding classes should call MyBase.Init so that the base setup and the _HasChildTable
    ''' flag below are both applied.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        ' The foreign collection region of this class is empty, so the row reports that it has no
        ' child table.
        Me._HasChildTable = False
    End Sub

#End Region 'New Constructors for cBaseBank

#Region " Parent Type Property for cBaseBank if any"
    ''' <summary>
    ''' Hidden from binding and the property browser, so the parent link does not show up as a
    ''' column in bound grids.
    ''' </summary>
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
      System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentBanks() As cBanks
        Get
            ' CType throws InvalidCastException if the parent collection is some type other than
            ' cBanks; a Nothing parent comes back as Nothing.
            Return CType(Me.ParentCollection, cBanks)
        End Get
    End Property
#End Region 'Parent Type Property for cBaseBank if any
#Region " Foreign Collection Properties for cBaseBank if Any"
#End Region  ' Foreign Collection Properties for cBaseBank if Any

#Region " Override ID Property for cBaseBank"
    ' Unique Identifier for Collection
    Public Overrides Property ID() As Integer
        Get
            ' ID and BankID share the same backing field, so reading either gives the same key.
            Return _BankID
        End Get
        Set(ByVal Value As Integer)
            ' This setter writes the key directly, without calling ValueChanged or raising
            ' BankIDChanged, so a change made through ID is not reported the way a change through
            ' BankID is.
            _BankID = Value
        End Set
    End Property
#End Region  'Override ID Property for cBaseBank

#Region " Database Fields for cBaseBank"
    ''' <summary>
    ''' Primary key column: its setter has no length check and no trimming, unlike the string
    ''' columns below.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblBank", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BankID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Primary Key ID Identity field for tblBank")> _
    Public Overridable Property BankID() As Int32
        Get
            Return _BankID
        End Get
        Set(ByVal Value As Int32)
            ' Setting the same key again does nothing, so no ValueChanged call and no event take
            ' place.
            If _BankID <> Value Then
                ' ValueChanged is called before the assignment so that it still sees the old value
                ' alongside the new one.
                ValueChanged("BankID", _BankID, Value)
                ' change the value
                _BankID = Value

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent BankIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "BankID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BankID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event BankIDChanged As EventHandler

    ''' <summary>
    ''' Routing number column, limited to 150 characters by both the attribute and the setter check
    ''' below.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The bank's rounting number.", MaxLength:=150, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RoutingNumber"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The bank's rounting number.")> _
    Public Overridable Property RoutingNumber() As String
        Get
            Return _RoutingNumber
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing like an empty string. Assigning Nothing while
            ' the field is empty is therefore no change, while assigning Nothing over a non-empty
            ' value reaches Value.Length and throws a NullReferenceException.
            If _RoutingNumber <> Value Then
                ' The length is checked before trimming, so a 148-character value padded with
                ' three spaces is 151 long and is rejected, even though it would be stored as 148.
                If Value.Length > 150 Then
                    ' The exception gets the rejected value, the limit, the table name and the
                    ' name of the current method, which inside a property setter is the setter's
                    ' compiled name, such as set_RoutingNumber.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 150, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ' ValueChanged receives the untrimmed Value while the field stores the trimmed
                ' one. Assigning " 021 " over a stored "021" counts as a change and stores "021"
                ' again.
                ValueChanged("RoutingNumber", _RoutingNumber, Value)
                ' change the value
                _RoutingNumber = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent RoutingNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "RoutingNumber" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""RoutingNumber"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event RoutingNumberChanged As EventHandler

    ''' <summary>
    ''' Bank name, limited to 250 characters. It follows the same check, trim and notify order as
    ''' RoutingNumber.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Bank name", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BankName"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Bank name")> _
    Public Overridable Property BankName() As String
        Get
            Return _BankName
        End Get
        Set(ByVal Value As String)
            If _BankName <> Value Then
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("BankName", _BankName, Value)
                ' change the value
                _BankName = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent BankNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "BankName" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BankName"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event BankNameChanged As EventHandler

    ''' <summary>
    ''' First address line, limited to 250 characters, with the same setter rules as RoutingNumber.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 address", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Line 1 address")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal Value As String)
            If _Address1 <> Value Then
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("Address1", _Address1, Value)
                ' change the value
                _Address1 = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent Address1Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "Address1" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Address1"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event Address1Changed As EventHandler

    ''' <summary>
    ''' Second address line, limited to 250 characters, with the same setter rules as RoutingNumber.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 address", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Line 2 address")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal Value As String)
            If _Address2 <> Value Then
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("Address2", _Address2, Value)
                ' change the value
                _Address2 = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "Address2" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Address2"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event Address2Changed As EventHandler

    ''' <summary>
    ''' City, limited to 50 characters; a 51-character value throws before any field or event
    ''' changes.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City where the bank is located", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("City where the bank is located")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            If _City <> Value Then
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("City", _City, Value)
                ' change the value
                _City = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent CityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "City" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""City"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CityChanged As EventHandler

    ''' <summary>
    ''' State, limited to 25 characters, with the same setter rules as RoutingNumber.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State where the bank is located", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("State where the bank is located")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            If _State <> Value Then
                If Value.Length > 25 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("State", _State, Value)
                ' change the value
                _State = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent StateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "State" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""State"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event StateChanged As EventHandler

    ''' <summary>
    ''' Zip or postal code, limited to 20 characters and stored trimmed.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zip or Postal Code of the Bank", MaxLength:=20, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Zip or Postal Code of the Bank")> _
    Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal Value As String)
            If _Zip <> Value Then
                If Value.Length > 20 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 20, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod().Name)
                End If
                ValueChanged("Zip", _Zip, Value)
                ' change the value
                _Zip = Value.Trim()

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent ZipChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "Zip" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Zip"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ZipChanged As EventHandler

    ''' <summary>
    ''' Audit column for the creating user, whose database default per the attribute is zero. Its
    ''' setter has no range check, so any Int32 value is accepted.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Integer audit fields follow the same compare, notify, assign and raise order as
            ' BankID.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                ' change the value
                _CreateByUserID = Value

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "CreateByUserID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Creation timestamp, whose database default per the attribute is getdate(). In memory it
    ''' starts at Date.MinValue until it is loaded or assigned.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date values are compared exactly, so a value that differs only in milliseconds still
            ' counts as a change and is reported.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                ' change the value
                _CreateDate = Value

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "CreateDate" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Audit column for the last modifying user, handled like CreateByUserID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                ' change the value
                _ModifyByUserID = Value

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "ModifyByUserID" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Last modification timestamp, handled like CreateDate with Date.MinValue as its in-memory
    ''' starting value.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                ' change the value
                _ModifyDate = Value

                ' fire the event
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary> Event fired when the value in the "ModifyDate" property changes. </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region 'Database Fields for cBaseBank

#Region " Code for DisposeEx for cBaseBank"

    ''' <summary>
    ''' The base disposal runs first, and only then is the row's own global reference released.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        ' After this, GlobalClass falls back to GlobalsShared instead of returning the released
        ' object.
        _GlobalClass = Nothing

    End Sub

#End Region 'Code for DisposeEx for cBaseBank

End Class ' cBaseBank
