' Holds one row of the tblAudit table as a must-inherit item whose fields mirror the table's
' columns, described to the framework by the DBColumn and FENRIZATableInfo attributes. Every
' column setter follows the same path: return early when the value is unchanged, reject over-long
' strings, pass the property name with the old and new values to ValueChanged while the field
' still holds the old value, store the new value, then raise the matching Changed event unless
' _bSuppressDirty is set. Both constructors run Init after the base constructor, so _HasChildTable
' is False on every new instance.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' the base code for cSharedAudit and cAudit
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblAudit", "Stores audit information for record updates.", FENRIZATableInfo.eClassType.SharedClass, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=True, ExcludeModify:=True, SingleClassName:="cAudit", CollectionClassName:="cAudits", IsAdminClass:=False, HasGlobalPointer:=False, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("Stores audit information for record updates. - Individual Row Class for the tblAudit Table")> _
Public MustInherit Class cBaseAudit
    Inherits FENRIZABaseClassItem

#Region " Generated Code "

#Region " Class Fields "

    ' local copy
    Protected _AuditID As Integer = 0
    ''' <summary>
    ''' Backing fields start at empty strings, zero, False and Date.MinValue; the name and Action
    ''' fields hold whatever trimmed text their setters stored, which can differ from the text a
    ''' caller passed in.
    ''' </summary>
    Protected _SourceTableName As String = String.Empty
    Protected _SourceTableID As Integer = 0
    Protected _ParentTableName As String = String.Empty
    Protected _ParentTableID As Integer = 0
    Protected _Action As String = String.Empty
    ''' <summary>
    ''' OldXml is kept exactly as given: its setter neither trims nor checks a length, in line with
    ''' the column's MaxLength of -1.
    ''' </summary>
    Protected _OldXml As String = String.Empty
    Protected _LoginHistoryID As Integer = 0
    Protected _OBTS As Boolean = False
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Date.MinValue is this field's starting value; the column default getdate() is a
    ''' database-side default and is not applied to this field.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue

#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase)
        MyBase.New(pDB)
        ' Both constructors let the base constructor finish before calling Init, so the Init
        ' override below runs on a fully built base.
        Init()
    End Sub

    ''' <summary>
    ''' Note: In Order to Init() this component with the Database Object, it must have been created and the Database Object Connection String Set
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region " Public Shared Methods "

#End Region

#Region " Public Initialization Methods "

    ''' <summary>
    ''' Runs the base initialization first and only then sets _HasChildTable to False, so whatever
    ''' the base Init puts there is overridden for audit rows.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region " Methods and Such "


#End Region

#Region " Public Properties "
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentAudits() As cAudits
        Get
            ' DirectCast gives Nothing when ParentCollection is Nothing and throws
            ' InvalidCastException when the item sits in a collection that is not a cAudits.
            Return DirectCast(ParentCollection, cAudits)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the same field as AuditID, but its setter skips the equality check,
    ''' ValueChanged and AuditIDChanged, so a change made through ID is not reported to either.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _AuditID

        End Get
        Set(ByVal value As Integer)
            _AuditID = value

        End Set
    End Property

    ''' <summary>
    ''' Each column has one Changed event, raised by its setter after the new value is stored, so a
    ''' handler reading the property sees the new value.
    ''' </summary>
    <Description("Event fired when the value in the ""AuditID"" property changes."), Category("Field Change Events")> _
    Public Event AuditIDChanged As EventHandler
    <Description("Event fired when the value in the ""SourceTableName"" property changes."), Category("Field Change Events")> _
    Public Event SourceTableNameChanged As EventHandler
    <Description("Event fired when the value in the ""SourceTableID"" property changes."), Category("Field Change Events")> _
    Public Event SourceTableIDChanged As EventHandler
    <Description("Event fired when the value in the ""ParentTableName"" property changes."), Category("Field Change Events")> _
    Public Event ParentTableNameChanged As EventHandler
    <Description("Event fired when the value in the ""ParentTableID"" property changes."), Category("Field Change Events")> _
    Public Event ParentTableIDChanged As EventHandler
    <Description("Event fired when the value in the ""Action"" property changes."), Category("Field Change Events")> _
    Public Event ActionChanged As EventHandler
    <Description("Event fired when the value in the ""OldXml"" property changes."), Category("Field Change Events")> _
    Public Event OldXmlChanged As EventHandler
    <Description("Event fired when the value in the ""NewXml"" property changes."), Category("Field Change Events")> _
    Public Event NewXmlChanged As EventHandler
    <Description("Event fired when the value in the ""LoginHistoryID"" property changes."), Category("Field Change Events")> _
    Public Event LoginHistoryIDChanged As EventHandler
    <Description("Event fired when the value in the ""OBTS"" property changes."), Category("Field Change Events")> _
    Public Event OBTSChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler


#Region " Database Field Properties "

    ''' <summary>
    ''' The first DBColumn argument is False only on this primary key and True on every other column
    ''' in the class.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblAudit.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="AuditID")> _
    <Description("Primary key/identity field for tblAudit."), Category("Database Fields")> _
    Public Overridable Property AuditID() As Integer
        Get
            Return _AuditID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value returns here, so for the integer, Boolean and date
            ' columns ValueChanged and the event run only on a real change.
            If _AuditID = value Then Exit Property
            ' ValueChanged gets the old value from the field because the assignment comes after
            ' it; storing first would hand it the new value twice.
            ValueChanged("AuditID", _AuditID, value)
            _AuditID = Value
            ' _bSuppressDirty silences only the event; ValueChanged above has already been called
            ' either way.
            If Not _bSuppressDirty Then RaiseEvent AuditIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The MaxLength of 50 here matches the literal limit in the setter below; a change to one
    ''' needs the same change to the other.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Table name that this audit record applies to.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", ColumnName:="SourceTableName")> _
    <Description("Table name that this audit record applies to."), Category("Database Fields")> _
    Public Overridable Property SourceTableName() As String
        Get
            Return _SourceTableName
        End Get
        Set(ByVal Value As String)
            ' The early exit compares the untrimmed input with the trimmed field: with "abc"
            ' stored, setting "abc " passes this check, calls ValueChanged and raises the event,
            ' yet stores "abc" again.
            If _SourceTableName = value Then Exit Property
            ' The limit is checked before trimming, so 50 letters plus a trailing space throws
            ' although the trimmed text would fit. Nothing equals an empty field under VB string
            ' comparison and exits above; against a non-empty field it reaches Length and throws
            ' NullReferenceException.
            If value.Length > 50 Then
                Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("SourceTableName", _SourceTableName, value)
            ' Trimming happens only at this store, after ValueChanged has been given the untrimmed
            ' value.
            _SourceTableName = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Table ID that this applies to (The ID Field in the audited table).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="SourceTableID")> _
    <Description("Table ID that this applies to (The ID Field in the audited table)."), Category("Database Fields")> _
    Public Overridable Property SourceTableID() As Integer
        Get
            Return _SourceTableID
        End Get
        Set(ByVal Value As Integer)
            If _SourceTableID = value Then Exit Property
            ValueChanged("SourceTableID", _SourceTableID, value)
            _SourceTableID = Value
            If Not _bSuppressDirty Then RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Table Name of the Parent Record (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", ColumnName:="ParentTableName")> _
    <Description("Table Name of the Parent Record (If applicable)"), Category("Database Fields")> _
    Public Overridable Property ParentTableName() As String
        Get
            Return _ParentTableName
        End Get
        Set(ByVal Value As String)
            If _ParentTableName = value Then Exit Property
            ' Same order as SourceTableName: untrimmed compare, 50-character limit on the
            ' untrimmed text, then a trimmed store.
            If value.Length > 50 Then
                Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("ParentTableName", _ParentTableName, value)
            _ParentTableName = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent ParentTableNameChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Parent Table's Primary Key ID (If applicable)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ParentTableID")> _
    <Description("Parent Table's Primary Key ID (If applicable)"), Category("Database Fields")> _
    Public Overridable Property ParentTableID() As Integer
        Get
            Return _ParentTableID
        End Get
        Set(ByVal Value As Integer)
            If _ParentTableID = value Then Exit Property
            ValueChanged("ParentTableID", _ParentTableID, value)
            _ParentTableID = Value
            If Not _bSuppressDirty Then RaiseEvent ParentTableIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiStringFixedLength, PrimaryKey:=False, Description:="The action recorded (INSERT, UPDATE or DELETE).", MaxLength:=6, DefaultValue:="", NativeType:="char", ColumnName:="Action")> _
    <Description("The action recorded (INSERT, UPDATE or DELETE)."), Category("Database Fields")> _
    Public Overridable Property Action() As String
        Get
            ' The column is fixed-length char(6), so the getter trims any padding and turns
            ' Nothing into an empty string; INSERT, UPDATE and DELETE are each six letters and
            ' fill the column exactly.
            Return If(String.IsNullOrEmpty(_Action), String.Empty, _Action.Trim).ToString
        End Get
        Set(ByVal Value As String)
            If _Action = value Then Exit Property
            ' The six-character limit applies before trimming: "UPDATE" passes, while "UPDATE "
            ' with one trailing space throws.
            If value.Length > 6 Then
                Throw New ElvaRo.MaxLengthExceededException(value, 6, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ValueChanged("Action", _Action, value)
            _Action = Value.Trim
            If Not _bSuppressDirty Then RaiseEvent ActionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Xml, PrimaryKey:=False, Description:="the ""From"" or old xml before the record was changed", MaxLength:=-1, DefaultValue:="", NativeType:="xml", ColumnName:="OldXml")> _
    <Description("the ""From"" or old xml before the record was changed"), Category("Database Fields")> _
    Public Overridable Property OldXml() As String
        Get
            Return _OldXml
        End Get
        Set(ByVal Value As String)
            ' Plain string comparison, so the same XML document with different whitespace or
            ' attribute order counts as a change.
            If _OldXml = value Then Exit Property
            ValueChanged("OldXml", _OldXml, value)
            _OldXml = Value
            If Not _bSuppressDirty Then RaiseEvent OldXmlChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="LoginHistoryID from tblLoginHistory to link which connection session modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="LoginHistoryID")> _
    <Description("LoginHistoryID from tblLoginHistory to link which connection session modified this record."), Category("Database Fields")> _
    Public Overridable Property LoginHistoryID() As Integer
        Get
            Return _LoginHistoryID
        End Get
        Set(ByVal Value As Integer)
            If _LoginHistoryID = value Then Exit Property
            ValueChanged("LoginHistoryID", _LoginHistoryID, value)
            _LoginHistoryID = Value
            If Not _bSuppressDirty Then RaiseEvent LoginHistoryIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="This Audit Record contains a modification to a field flagged as an OBTS field if true", MaxLength:=1, DefaultValue:="", NativeType:="bit", ColumnName:="OBTS")> _
    <Description("This Audit Record contains a modification to a field flagged as an OBTS field if true"), Category("Database Fields")> _
    Public Overridable Property OBTS() As Boolean
        Get
            Return _OBTS
        End Get
        Set(ByVal Value As Boolean)
            If _OBTS = value Then Exit Property
            ValueChanged("OBTS", _OBTS, value)
            _OBTS = Value
            If Not _bSuppressDirty Then RaiseEvent OBTSChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID")> _
    <Description("User ID that created this record."), Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate")> _
    <Description("The date/time this record was created."), Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares ticks, so a value differing only by milliseconds counts as a
            ' change and is reported.
            If _CreateDate = value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

#End Region


#End Region

#Region " Table Level Funcs "
#End Region

#End Region

#Region " Dispose "

    'IMPORTANT: DO NOT DELETE
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only forwards to the base; this override adds no cleanup of its own.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
