#Region " Imports "
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Business.Interfaces
Imports ElvaRo
#End Region 'Imports

#Region " cCasePsi "

''' <summary>
''' POCO base class of the cCasePsi class, contains all fields and methods.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblCasePsi", _
              "stores data concerning Pre Trial Investigations", _
              FENRIZATableInfo.eClassType.SingleClass, _
              FENRIZATableInfo.eCollectionOrItem.IndividualItem, _
              ExcludeAudit:=False, ExcludeModify:=False, _
              SingleClassName:="cCasePsi", CollectionClassName:="cCasePsis", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("stores data concerning Pre Trial Investigations - Individual Row Class for the tblCasePsi Table")> _
Public MustInherit Class cBaseCasePsi
    Inherits FENRIZABaseClassItem

#Region " Fields and Auto-Generated Properties "

#Region " Fields "

    ' a pointer path to the Global Class
    Protected _GlobalClass As cGlobal = Nothing

    ' Database Fields (Private/Protected Variables, Events, Public Properties)
    Protected _CasePsiID As Integer = 0
    ''' <summary>
    ''' Integer keys start at 0. Setting 0 on a fresh object is no change, while any other value
    ''' passes through ValueChanged.
    ''' </summary>
    Protected _CaseID As Integer = 0
    Protected _InterviewerPartyID As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue is the starting value for all three dates. Assigning MinValue to a
    ''' fresh object is therefore no change and raises no event.
    ''' </summary>
    Protected _InterviewDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' A fresh object holds False, so setting Consent to False before any load is a no-op.
    ''' </summary>
    Protected _Consent As Boolean = False
    ''' <summary>
    ''' Both text fields start empty rather than Nothing, so the setters' Value.Length path is
    ''' only reached with the incoming value.
    ''' </summary>
    Protected _PsiCategory As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _PSIDocumentsFolder As String = String.Empty

#End Region 'Fields

    ''' <summary>
    ''' Global object of the cGlobal class (singleton instance of the object created).
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A pointer set in the constructor wins. Otherwise the shared global is returned,
            ' including after Dispose has cleared the pointer.
            If Me._GlobalClass IsNot Nothing Then
                Return Me._GlobalClass
            Else
                ' GlobalsShared is read on every call, not cached, so objects without their
                ' own pointer follow whatever the shared global currently is.
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region  ' Fields and Auto-Generated Properties

#Region " Constructor "

    ''' <summary>
    ''' Standard constructor that takes the DB and GlobalClass objects.
    ''' </summary>
    ''' <param name="pDB">A valid database class instance.</param>
    ''' <param name="pGlobal">An instance of the GLobalClass.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' sets the global object pointer.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            Me._GlobalClass = pGlobal
        End If

        ' sets the database pointer
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If

        ' Init is overridable and runs here, after the global and database pointers are set. A
        ' subclass override executes before that subclass's own constructor body, so it must
        ' not rely on fields that body assigns.
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' No global or database pointer is set here, so GlobalClass always resolves to
        ' GlobalsShared for objects built this way.
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Sets the local variables to defaults.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' The base Init runs first so the child-table flag set next overrides whatever the
        ' base assigns.
        MyBase.Init()
        ' This class does NOT have a child table.
        Me._HasChildTable = False
    End Sub

#End Region  ' Constructor

#Region " Stored Properties "


    ''' <summary>
    ''' The type-specific collection object for this Class.
    ''' </summary>
    ''' <remarks></remarks>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCasePsis() As cCasePsis
        Get
            ' CType returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent is a collection of another type.
            Return CType(ParentCollection, cCasePsis)
        End Get
    End Property


    ''' <summary>
    ''' ID reads and writes the same field as CasePsiID but skips the equality test,
    ''' ValueChanged and CasePsiIDChanged. Writing through ID leaves no change record and raises
    ''' no event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._CasePsiID
        End Get
        Set(ByVal Value As Integer)
            ' No equality test either, so assigning the same number through ID does nothing
            ' observable.
            Me._CasePsiID = Value
        End Set
    End Property

#End Region  ' Stored Properties

#Region " Events "

    ''' <summary>
    ''' cCasePsi.CasePsiID Changed Event
    ''' </summary>
    ''' <remarks>fires when the CasePsiID property changes.</remarks>
    <Description("Event fired when the value in the ""CasePsiID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CasePsiIDChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.CaseID Changed Event
    ''' </summary>
    ''' <remarks>fires when the CaseID property changes.</remarks>
    <Description("Event fired when the value in the ""CaseID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.InterviewerPartyID Changed Event
    ''' </summary>
    ''' <remarks>fires when the InterviewerPartyID property changes.</remarks>
    <Description("Event fired when the value in the ""InterviewerPartyID"" property changes."), _
     Category("Field Change Events")> _
    Public Event InterviewerPartyIDChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.InterviewDate Changed Event
    ''' </summary>
    ''' <remarks>fires when the InterviewDate property changes.</remarks>
    <Description("Event fired when the value in the ""InterviewDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event InterviewDateChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.Consent Changed Event
    ''' </summary>
    ''' <remarks>fires when the Consent property changes.</remarks>
    <Description("Event fired when the value in the ""Consent"" property changes."), _
     Category("Field Change Events")> _
    Public Event ConsentChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.PsiCategory Changed Event
    ''' </summary>
    ''' <remarks>fires when the PsiCategory property changes.</remarks>
    <Description("Event fired when the value in the ""PsiCategory"" property changes."), _
     Category("Field Change Events")> _
    Public Event PsiCategoryChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.CreateByUserID Changed Event
    ''' </summary>
    ''' <remarks>fires when the CreateByUserID property changes.</remarks>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.CreateDate Changed Event
    ''' </summary>
    ''' <remarks>fires when the CreateDate property changes.</remarks>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.ModifyByUserID Changed Event
    ''' </summary>
    ''' <remarks>fires when the ModifyByUserID property changes.</remarks>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.ModifyDate Changed Event
    ''' </summary>
    ''' <remarks>fires when the ModifyDate property changes.</remarks>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' cCasePsi.PSIDocumentsFolder Changed Event
    ''' </summary>
    ''' <remarks>fires when the PSIDocumentsFolder property changes.</remarks>
    <Description("Event fired when the value in the ""PSIDocumentsFolder"" property changes."), _
     Category("Field Change Events")> _
    Public Event PSIDocumentsFolderChanged As EventHandler

#End Region  ' Events

#Region " Public Properties "

    ' the database field properties

    ''' <summary>
    ''' cCasePsi.CasePsiID Database Field
    ''' </summary>
    ''' <remarks>Primary key/identity field for tblCasePsi.</remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCasePsi.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePsiID"), _
     Category("Database Fields"), _
     Description("Primary key/identity field for tblCasePsi.")> _
    Public Overridable Property CasePsiID() As Integer
        Get
            Return Me._CasePsiID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns without calling ValueChanged or raising the event.
            ' Reassigning the current value is a full no-op.
            If Me._CasePsiID = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' ValueChanged is called while the field still holds the old value, so any
                ' reads it makes of this object see the old state. _bSuppressDirty below only
                ' stops the Changed event. ValueChanged and the assignment still happen.
                Me.ValueChanged("CasePsiID", Me._CasePsiID, Value)
                ' set the property to its new value
                Me._CasePsiID = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent CasePsiIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.CaseID Database Field
    ''' </summary>
    ''' <remarks>CaseID from tblCase to which this record is related.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
     Category("Database Fields"), _
     Description("CaseID from tblCase to which this record is related.")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return Me._CaseID
        End Get
        Set(ByVal Value As Integer)
            If Me._CaseID = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old case id is passed before the field is replaced.
                Me.ValueChanged("CaseID", Me._CaseID, Value)
                ' set the property to its new value
                Me._CaseID = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.InterviewerPartyID Database Field
    ''' </summary>
    ''' <remarks>PartyID from tblParty of the party that conducted the interview.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty of the party that conducted the interview.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterviewerPartyID"), _
     Category("Database Fields"), _
     Description("PartyID from tblParty of the party that conducted the interview.")> _
    Public Overridable Property InterviewerPartyID() As Integer
        Get
            Return Me._InterviewerPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Integer fields compare by value, so the event fires only when the number
            ' actually differs.
            If Me._InterviewerPartyID = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old party id is passed before the field is replaced.
                Me.ValueChanged("InterviewerPartyID", Me._InterviewerPartyID, Value)
                ' set the property to its new value
                Me._InterviewerPartyID = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent InterviewerPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.InterviewDate Database Field
    ''' </summary>
    ''' <remarks>Date of the interview</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of the interview", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="InterviewDate"), _
     Category("Database Fields"), _
     Description("Date of the interview")> _
    Public Overridable Property InterviewDate() As DateTime
        Get
            Return Me._InterviewDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime.Compare compares ticks only and ignores Kind. A Utc and a Local value
            ' with the same ticks count as equal, and neither the Kind nor the value is
            ' replaced.
            If DateTime.Compare(Me._InterviewDate, Value) = 0 Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old date is passed before the field is replaced.
                Me.ValueChanged("InterviewDate", Me._InterviewDate, Value)
                ' set the property to its new value
                Me._InterviewDate = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent InterviewDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.Consent Database Field
    ''' </summary>
    ''' <remarks>Flag to indicate whether or not the defendant has agreed to the PSI</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the defendant has agreed to the PSI", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Consent"), _
     Category("Database Fields"), _
     Description("Flag to indicate whether or not the defendant has agreed to the PSI")> _
    Public Overridable Property Consent() As Boolean
        Get
            Return Me._Consent
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean has only two values, so every accepted assignment flips the flag and
            ' raises ConsentChanged unless suppressed.
            If Me._Consent = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old and new flags are passed explicitly because the field is overwritten
                ' right after this call.
                Me.ValueChanged("Consent", Me._Consent, Value)
                ' set the property to its new value
                Me._Consent = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent ConsentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.PsiCategory Database Field
    ''' </summary>
    ''' <remarks>the category of the PSI tblLookup where LookupGroup = PSICategory</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="the category of the PSI tblLookup where LookupGroup = PSICategory", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PsiCategory"), _
     Category("Database Fields"), _
     Description("the category of the PSI tblLookup where LookupGroup = PSICategory")> _
    Public Overridable Property PsiCategory() As String
        Get
            Return Me._PsiCategory
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning
            ' Nothing while the field is empty is a no-op. Assigning Nothing while the field
            ' holds text reaches Value.Length below and throws NullReferenceException. The
            ' stored value is trimmed but the incoming one is not. Setting "Adult " after
            ' "Adult" is stored therefore counts as a change every time, and runs ValueChanged
            ' and the event again.
            If Me._PsiCategory = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' Exactly 50 characters is accepted. 51 throws and leaves the field,
                ' ValueChanged and the event untouched.
                If Value.Length > 50 Then
                    ' The length test runs on the untrimmed value, so input padded past 50
                    ' characters throws even when its trimmed form would fit. The name passed
                    ' is the setter's compiled method name, "set_PsiCategory", not the
                    ' property name.
                    Throw (New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name))
                Else
                    ' The old value is the stored trimmed text. The new value is the raw
                    ' input.
                    Me.ValueChanged("PsiCategory", Me._PsiCategory, Value)
                    ' set the property to its new value
                    Me._PsiCategory = Value.Trim()
                    ' fire the Changed Event
                    If Not Me._bSuppressDirty Then RaiseEvent PsiCategoryChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.CreateByUserID Database Field
    ''' </summary>
    ''' <remarks>Party ID that created this record.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     Category("Database Fields"), _
     Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Me._CreateByUserID = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old user id is passed before the field is replaced.
                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
                ' set the property to its new value
                Me._CreateByUserID = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.CreateDate Database Field
    ''' </summary>
    ''' <remarks>The date/time this record was created.</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     Category("Database Fields"), _
     Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same tick-based comparison as InterviewDate. Kind differences alone are not
            ' treated as a change.
            If DateTime.Compare(Me._CreateDate, Value) = 0 Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old date is passed before the overwrite, so ValueChanged sees both
                ' values.
                Me.ValueChanged("CreateDate", Me._CreateDate, Value)
                ' set the property to its new value
                Me._CreateDate = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.ModifyByUserID Database Field
    ''' </summary>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     Category("Database Fields"), _
     Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Me._ModifyByUserID = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old user id is passed before the field is replaced.
                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
                ' set the property to its new value
                Me._ModifyByUserID = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.ModifyDate Database Field
    ''' </summary>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     Category("Database Fields"), _
     Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same tick-based comparison. A value differing only in Kind keeps the existing
            ' Kind.
            If DateTime.Compare(Me._ModifyDate, Value) = 0 Then
                ' no change here, don't fire a value changed event.
            Else
                ' The old date is passed before the overwrite, so ValueChanged sees both
                ' values.
                Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
                ' set the property to its new value
                Me._ModifyDate = Value
                ' fire the Changed Event
                If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' cCasePsi.PSIDocumentsFolder Database Field
    ''' </summary>
    ''' <remarks>The documents folder location for this CasePsi record.</remarks>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The documents folder location for this CasePsi record.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PSIDocumentsFolder"), _
     Category("Database Fields"), _
     Description("The documents folder location for this CasePsi record.")> _
    Public Overridable Property PSIDocumentsFolder() As String
        Get
            Return Me._PSIDocumentsFolder
        End Get
        Set(ByVal Value As String)
            ' Same rules as PsiCategory: Nothing equals an empty field, and a non-empty field
            ' with Nothing throws on Value.Length. The comparison is against the trimmed
            ' stored text, so padded input always counts as a change.
            If Me._PSIDocumentsFolder = Value Then
                ' no change here, don't fire a value changed event.
            Else
                ' Exactly 500 characters is accepted. Longer input throws before any state or
                ' change record is touched.
                If Value.Length > 500 Then
                    ' The limit of 500 applies before trimming, and the reported method name
                    ' is "set_PSIDocumentsFolder".
                    Throw (New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodInfo.GetCurrentMethod.Name))
                Else
                    ' The old value is trimmed and the new value is raw, matching PsiCategory.
                    Me.ValueChanged("PSIDocumentsFolder", Me._PSIDocumentsFolder, Value)
                    ' set the property to its new value
                    Me._PSIDocumentsFolder = Value.Trim()
                    ' fire the Changed Event
                    If Not Me._bSuppressDirty Then RaiseEvent PSIDocumentsFolderChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


#End Region  ' Public Properties

#Region " Methods "

    ''' <summary>
    ''' Clean up all objects below, and local variables.
    ''' </summary>
    ''' <param name="disposing">Indicates explicit disposing, or not.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' call super-class before this Class cleanup
        MyBase.Dispose(disposing)

        ' set Local Objects to Nothing
        Me._GlobalClass = Nothing
    End Sub


#End Region  ' Methods

End Class	' cBaseCasePsi

#End Region  ' cCasePsi
