' Represents one row of the sequence number table, which holds counters that increase, such as
' check and receipt numbers. It keeps the row's values in protected fields. Each value is exposed
' through a property with the same setter pattern: skip equal values, report the old and new value
' to the base class's ValueChanged, store the value, then raise that field's changed event unless
' the base's _bSuppressDirty flag is set. DBColumn attributes on each property record the column
' name, database type, length and default. The constructors pick a database and a settings object,
' falling back to the shared ones on CourtDataLayer, and then call Init. The class is MustInherit,
' so callers work with a derived class.
Imports System.ComponentModel

Imports System.Reflection

Imports FENRIZA.SharedRemoting

Imports FENRIZA.Court.Constants
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Web.UI.WebControls

Imports ElvaRo
Imports FENRIZA.Common

    ''' <summary>
    ''' Keeps track of Sequenced Numbers that increase, ala Check Numbers,
    ''' Receipt Numbers, etc. - Individual Row Class for the tblSequenceNumber Table
    ''' </summary>
<Serializable(), FENRIZATableInfo("tblSequenceNumber", "Keeps track of Sequenced Numbers that increase, ala Check Numbers, Receipt Numbers, etc.", FENRIZATableInfo.eClassType.NormalClass, FENRIZATableInfo.eCollectionOrItem.BothCollectionAndItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSequenceNumber", CollectionClassName:="cSequenceNumbers", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Keeps track of Sequenced Numbers that increase, ala Check Numbers, Receipt Numbers, etc. - Individual Row Class for the tblSequenceNumber Table")> _
Public MustInherit Class cBaseSequenceNumber

    Inherits FENRIZABaseClassItem

    ' ****************************************************************************************************
    ' * Private, unseen data members.  Corresponds to fields in the db for a record.  Holds the actual
    ' * data for the class.
    ' ****************************************************************************************************

#Region "Private Data Members"
    ''' <summary>
    ''' Holds a settings object only when the constructor receives one that is not the shared
    ''' object. Otherwise it stays Nothing, and GlobalClass falls back to
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Primary key backing field shared by ID and SequenceNumberID. Writing through ID sets this
    ''' field directly, so that path neither calls ValueChanged nor raises SequenceNumberIDChanged.
    ''' </summary>
    Protected _SequenceNumberID As Integer = 0
    Protected _SequenceType As String = String.Empty
    ''' <summary>
    ''' The Integer counter and the Long counter on the next line are separate fields. Changing one
    ''' never updates the other, so code that moves a sequence to the Long column must copy the
    ''' value itself.
    ''' </summary>
    Protected _SequenceNumber As Integer = 0
    Protected _BigSequenceNumber As Long = 0
    Protected _RequireFirstSequence As Boolean = False
    ''' <summary>
    ''' Only stored and reported here. Per its column description, it marks which of the two counter
    ''' fields the sequence should hand out, but no code in this class branches on it.
    ''' </summary>
    Protected _AssignBigSequenceNumber As Boolean = False
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Date.MinValue stands for a date that has not been set. The DefaultValue of getdate() on the
    ''' CreateDate and ModifyDate columns is only recorded in the attribute; these fields are not
    ''' filled from it here.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _CourtID As Integer = 0
#End Region

    ''' <summary>
    ''' The fallback is resolved on every read, not cached. If the shared settings object is
    ''' replaced later, rows without their own settings object see the new one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ' ****************************************************************************************************
    ' * Constructor for this class.  
    ' ****************************************************************************************************

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB first. The checks below only decide what this instance
        ' keeps apart from the shared objects.
        MyBase.New(pDB)

        ' Passing Nothing or the shared object has the same effect: _GlobalClass stays Nothing and
        ' GlobalClass reads the shared settings. Only a distinct object is pinned to this row.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is reassigned only for a database that is neither Nothing nor the shared one. For
        ' those two cases _DB_ keeps whatever the base constructor left in it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB
        End If
        ' Init is overridable. A derived class's override therefore runs here, before the derived
        ' class's own field initializers and constructor body have run, so it must not depend on
        ' them.
        Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass Nothing, so this instance always reads the shared settings. The choice
    ''' of database is left to the base's parameterless constructor.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this after construction. The base Init runs first so that setting
    ''' _HasChildTable to False afterwards is not overwritten; this row type has no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub


    ' ****************************************************************************************************
    ' * Collection accessor property, used to get around the problem of how to reference a specialized
    ' * collection class within a specific instance of the class
    ' ****************************************************************************************************

    ' 0/17/11	- Resolved problem where cBaseSequenceNumber did not have the problem	of 
    ' 0/17/11	- cBaseCaseParty sequence number defined as an integer.  Receipt numbers
    ' 0/17/11	- grew too large.  Added the field BigSequenceNumber with a bigint in the
    ' 0/17/11	- database, and added a new column AssignBigSequenceNumber to the sequence
    ' 0/17/11	- number table.

    '=============================================================================================

    <Description("Parent Type Collection, if Available"), Bindable(False), Browsable(False), ListBindable(False)> _
    Public Overridable ReadOnly Property ParentSequenceNumbers() As cSequenceNumbers
        Get
            ' CType returns Nothing when ParentCollection is Nothing, but throws
            ' InvalidCastException when the row belongs to a collection of any other type.
            Return CType(Me.ParentCollection, cSequenceNumbers)
        End Get
    End Property

    ' ****************************************************************************************************
    ' * ID Property, used to satisfy the interface as well as for easy access to the primary key field
    ' * of a row.
    ' ****************************************************************************************************

    Public Overrides Property ID() As Integer
        Get
            ' * Must match property name of table's primary key field
            Return _SequenceNumberID
        End Get
        Set(ByVal value As Integer)
            ' * Must match property name of table's primary key field
            _SequenceNumberID = value
        End Set
    End Property

    ' ****************************************************************************************************
    ' * Properties to represent the data members in the class. 
    ' ****************************************************************************************************

    '*******************************************************************************
    'Properties for table tblSequenceNumber
    '*******************************************************************************

#Region "Property SequenceNumberID "

    '=============================================================================================

    <Description("Event fired when the value in the ""SequenceNumberID"" property changes."), Category("Field Change Events")> _
    Public Event SequenceNumberIDChanged As EventHandler

    ''' <summary>
    ''' Setter pattern used by every field property. Assigning the current value does nothing.
    ''' ValueChanged gets the old value before the field is overwritten, so the two lines must stay
    ''' in this order. _bSuppressDirty only stops the event; ValueChanged still runs. Example: 5 set
    ''' to 7 calls ValueChanged("SequenceNumberID", 5, 7), stores 7, then raises the event unless
    ''' suppressed.
    ''' </summary>
    <Description("Primary Key ID for tblSequenceNumber")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblSequenceNumber", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumberID")> _
    <Category("Database Fields")> _
    Public Overridable Property SequenceNumberID() As Integer
        Get
            Return _SequenceNumberID
        End Get
        Set(ByVal Value As Integer)
            If _SequenceNumberID <> Value Then
                ValueChanged("SequenceNumberID", _SequenceNumberID, Value)
                _SequenceNumberID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SequenceNumberIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property SequenceType "

    '=============================================================================================

    <Description("Event fired when the value in the ""SequenceType"" property changes."), Category("Field Change Events")> _
    Public Event SequenceTypeChanged As EventHandler

    ''' <summary>
    ''' Nothing is turned into an empty string first, so the Length check cannot fail on a null. The
    ''' equality test and the 50-character limit use the untrimmed value, while only the stored
    ''' value is trimmed. For example, "RECEIPT " with one trailing space counts 8 characters and is
    ''' stored as "RECEIPT". ValueChanged is given the untrimmed value.
    ''' </summary>
    <Description("Type name of the Sequence, ie RECEIPT, BOND CHECK, RESTITUTION CHECK")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type name of the Sequence, ie RECEIPT, BOND CHECK, RESTITUTION CHECK", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SequenceType")> _
    <Category("Database Fields")> _
    Public Overridable Property SequenceType() As String
        Get
            Return _SequenceType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _SequenceType <> Value Then
                If Value.Length > 50 Then
                    ' Throws before ValueChanged or the assignment, so a 51-character value leaves
                    ' the property and change tracking untouched. MethodBase.GetCurrentMethod.Name
                    ' gives the property's setter method name.
                    Throw New Global.ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
                Else
                    ValueChanged("SequenceType", _SequenceType, Value)
                    _SequenceType = Value.Trim
                    If Not _bSuppressDirty Then
                        RaiseEvent SequenceTypeChanged(Me, EventArgs.Empty)
                    End If
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property SequenceNumber "

    '=============================================================================================

    <Description("Event fired when the value in the ""SequenceNumber"" property changes."), Category("Field Change Events")> _
    Public Event SequenceNumberChanged As EventHandler

    ''' <summary>
    ''' Int32 column, so this counter cannot go past Integer.MaxValue (2,147,483,647). Sequences
    ''' that need larger values use BigSequenceNumber, a separate Int64 field.
    ''' </summary>
    <Description("Current Sequence Number for this item")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Current Sequence Number for this item", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumber")> _
    <Category("Database Fields")> _
    Public Overridable Property SequenceNumber() As Integer
        Get
            Return _SequenceNumber
        End Get
        Set(ByVal Value As Integer)
            ' Same skip, report, store, notify order as the other setters. Assigning the current
            ' counter value again does not raise SequenceNumberChanged.
            If _SequenceNumber <> Value Then
                ValueChanged("SequenceNumber", _SequenceNumber, Value)
                _SequenceNumber = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region "Property BigSequenceNumber "

    '=============================================================================================

    <Description("Event fired when the value in the ""BigSequenceNumber"" property changes."), Category("Field Change Events")> _
    Public Event BigSequenceNumberChanged As EventHandler

    ''' <summary>
    ''' Int64 column with a default of 0, like the Integer counter. The setter follows the same
    ''' pattern and does not check or sync against SequenceNumber.
    ''' </summary>
    <Description("Sequence number field defined as a bigint to allow for large sequence numbers.  " & _
        "Currently the only field populated via the sequence number table requiring a bigint is " & _
        "ReceiptNumber on tblTransaction.")> _
    <DBColumn(True, DbType.Int64, PrimaryKey:=False, Description:="Sequence number field defined as a bigint to allow for large sequence numbers.  " & _
        "Currently the only field populated via the sequence number table requiring a bigint is " & _
        "ReceiptNumber on tblTransaction.", _
        MaxLength:=8, DefaultValue:="((0))", NativeType:="bigint", OBTS:=False, ColumnName:="BigSequenceNumber")> _
    <Category("Database Fields")> _
    Public Overridable Property BigSequenceNumber() As Long
        Get
            Return _BigSequenceNumber
        End Get
        Set(ByVal Value As Long)
            If _BigSequenceNumber <> Value Then
                ValueChanged("BigSequenceNumber", _BigSequenceNumber, Value)
                _BigSequenceNumber = Value
                If Not _bSuppressDirty Then
                    RaiseEvent BigSequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "Property RequireFirstSequence "

    '=============================================================================================

    <Description("Event fired when the value in the ""RequireFirstSequence"" property changes."), Category("Field Change Events")> _
    Public Event RequireFirstSequenceChanged As EventHandler

    ''' <summary>
    ''' Only stores the flag and raises its event. Per the column description, it tells whether the
    ''' user should be prompted for the first check number; any prompting happens outside this
    ''' class.
    ''' </summary>
    <Description("Flag to indicate whether or not the user should be prompted to input the first checknumber.")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the user should be prompted to input the first checknumber.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="RequireFirstSequence")> _
    <Category("Database Fields")> _
    Public Overridable Property RequireFirstSequence() As Boolean
        Get
            Return _RequireFirstSequence
        End Get
        Set(ByVal Value As Boolean)
            If _RequireFirstSequence <> Value Then
                ValueChanged("RequireFirstSequence", _RequireFirstSequence, Value)
                _RequireFirstSequence = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RequireFirstSequenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region "Property AssignBigSequenceNumber"

    '=============================================================================================

    <Description("Event fired when the value in the ""AssignBigSequenceNumber"" property changes."), Category("Field Change Events")> _
    Public Event AssignBigSequenceNumberChanged As EventHandler

    ''' <summary>
    ''' Storing this flag changes neither counter. Reading the right counter for a sequence is up to
    ''' the code that uses this row.
    ''' </summary>
    <Description("Indicates if the defined sequence number should return the SequenceNumber or " & _
        "BigSequenceNumber field.  Currently this should only be used on sequence RECEIPT, as " & _
        "only the Receipt Number fields are defined as bigints in the database.")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the defined sequence number should return the SequenceNumber or " & _
        "BigSequenceNumber field.  Currently this should only be used on sequence RECEIPT, as " & _
        "only the Receipt Number fields are defined as bigints in the database.", _
        MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AssignBigSequenceNumber")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignBigSequenceNumber() As Boolean
        Get
            Return _AssignBigSequenceNumber
        End Get
        Set(ByVal Value As Boolean)
            ' Booleans compare directly, so only a real True/False flip reaches ValueChanged and
            ' the event.
            If _AssignBigSequenceNumber <> Value Then
                ValueChanged("AssignBigSequenceNumber", _AssignBigSequenceNumber, Value)
                _AssignBigSequenceNumber = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AssignBigSequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property CreateByUserID "

    '=============================================================================================

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' The four audit fields (creator, create date, modifier, modify date) are plain settable
    ''' values. Nothing in this class stamps the user or time automatically, so whoever saves the
    ''' row must set them.
    ''' </summary>
    <Description("Party ID that created this record")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property CreateDate "

    '=============================================================================================

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' A new row keeps Date.MinValue until a caller assigns a date. Comparing against Date.MinValue
    ''' is how code here can tell the field was never set.
    ''' </summary>
    <Description("The date/time this record was created.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property ModifyByUserID "

    '=============================================================================================

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Set in the same way as CreateByUserID, with the same change tracking and event pattern.
    ''' </summary>
    <Description("Party  ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party  ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property ModifyDate "

    '=============================================================================================

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Assigning the same date and time again is skipped by the equality test. ModifyDateChanged
    ''' fires only when the stored value actually differs.
    ''' </summary>
    <Description("The last date/time this record was modified.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Property CourtID "

    '=============================================================================================

    <Description("Event fired when the value in the ""CourtID"" property changes."), Category("Field Change Events")> _
    Public Event CourtIDChanged As EventHandler

    ''' <summary>
    ''' Unlike the other Integer columns, whose recorded default is ((0)), this column's
    ''' DefaultValue is empty, and the field starts at 0.
    ''' </summary>
    <Description("ID from tblCourt to which this record is related.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
    <Category("Database Fields")> _
    Public Overridable Property CourtID() As Integer
        Get
            Return _CourtID
        End Get
        Set(ByVal Value As Integer)
            If _CourtID <> Value Then
                ValueChanged("CourtID", _CourtID, Value)
                _CourtID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The base Dispose runs first. Clearing _GlobalClass afterwards drops this row's settings
    ''' reference, so any later read of GlobalClass returns the shared settings object.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing



    End Sub

End Class
