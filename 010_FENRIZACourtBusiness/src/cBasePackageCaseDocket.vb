' Holds one row of tblPackageCaseDocket, linking a package to a case docket. The row carries
' review, sign, reject and finalize flags, the party and date stored for each, signature method
' and data, a reject reason, audit stamps, a due date, a follow-up flag and a work queue type.
' Each column value lives in a protected backing field behind an overridable property. Every
' setter compares with the stored value, passes name, old and new value to ValueChanged, stores,
' then raises its Changed event unless _bSuppressDirty is set. The constructors record optional
' database and global overrides before Init runs, and Dispose drops the kept global.
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Utillities.FENRIZAReflection
#Region "Base PackageCaseDocket Class"
''' <summary>
''' Individual Row Class for the tblPackageCaseDocket Table
''' </summary>
''' <remarks>
''' Contains an entry for each Case Docket that is included in the package for routing 
''' </remarks>
<Serializable(), _
FENRIZATableInfo("tblPackageCaseDocket", "Contains an entry for each Case Docket that is included in the package for routing ", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPackageCaseDocket", CollectionClassName:="cPackageCaseDockets", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Contains an entry for each Case Docket that is included in the package for routing  - Individual Row Class for the tblPackageCaseDocket Table")> _
Public MustInherit Class cBasePackageCaseDocket

    Inherits FENRIZABaseClassItem

#Region "Storage Variables"

    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global that is not GlobalsShared; read it
    ''' through GlobalClass, which substitutes the shared instance whenever this is Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backs both the ID override and the PackageCaseDocketID property, so writing either changes
    ''' the same key; it is 0 until a value is assigned.
    ''' </summary>
    Protected _PackageCaseDocketID As Integer = 0
    ''' <summary>
    ''' Holds the PackageID column value and starts at 0 until assigned; nothing in this class
    ''' checks that it points at an existing package.
    ''' </summary>
    Protected _PackageID As Integer = 0
    Protected _CaseDocketID As Integer = 0
    ''' <summary>
    ''' Review, Reject, Sign and Finalized are independent Boolean columns; no code here keeps them
    ''' mutually exclusive or requires one before another, so any combination can be stored.
    ''' </summary>
    Protected _Review As Boolean = False
    Protected _Reject As Boolean = False
    Protected _Sign As Boolean = False
    ''' <summary>
    ''' Every DateTime field starts at DateTime.MinValue, so a date that was never assigned reads
    ''' back as MinValue rather than Nothing, and callers comparing dates must allow for that value.
    ''' </summary>
    Protected _ReviewDate As DateTime = DateTime.MinValue
    Protected _SignDate As DateTime = DateTime.MinValue
    Protected _RejectDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Party ID fields start at 0, which is also what they read back as when no party has been
    ''' recorded for that action.
    ''' </summary>
    Protected _ReviewPartyID As Integer = 0
    Protected _SignPartyID As Integer = 0
    Protected _RejectPartyID As Integer = 0
    Protected _Finalized As Boolean = False
    Protected _FinalizedPartyID As Integer = 0
    Protected _FinalizedDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Starts at 0, a value outside the 1 to 3 listed in the SignMethod column description; the
    ''' setter accepts any Integer, so the range is kept only by callers.
    ''' </summary>
    Protected _SignMethod As Integer = 0
    ''' <summary>
    ''' String fields start as String.Empty, and their setters turn Nothing into String.Empty and
    ''' trim, so reading them never yields Nothing.
    ''' </summary>
    Protected _SignData As String = String.Empty
    Protected _RejectReason As String = String.Empty
    ''' <summary>
    ''' Audit fields start at 0 and MinValue in memory even though the DBColumn attributes list
    ''' database defaults of ((0)) and (getdate()); those defaults live only in the attribute
    ''' metadata here.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Due date for the routed action, starting at MinValue; nothing in this class compares it with
    ''' the current date.
    ''' </summary>
    Protected _ActionRequiredBy As DateTime = DateTime.MinValue
    Protected _FollowUp As Boolean = False
    ''' <summary>
    ''' Last column value of the row, starting at 0 like the other Integer fields.
    ''' </summary>
    Protected _WorkQueueTypeID As Integer = 0

#End Region


#Region "Property Get Functions and Private/Local Variables"

    ''' <summary>
    ''' Resolves the global object at read time rather than at construction, so a row built without
    ''' its own global always follows whatever GlobalsShared currently refers to.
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

    <System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPackageCaseDockets() As cPackageCaseDockets
        Get
            ' DirectCast returns Nothing when ParentCollection is Nothing, but throws
            ' InvalidCastException if the row sits in a parent collection of any other type.
            Return DirectCast(ParentCollection, cPackageCaseDockets)
        End Get
    End Property

    ''' <summary>
    ''' Return the PackageCaseDocketID
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same backing field as PackageCaseDocketID, giving base-class code a
            ' type-independent way to reach the primary key.
            Return _PackageCaseDocketID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key directly, skipping ValueChanged and PackageCaseDocketIDChanged, so a
            ' key set through ID is not reported the way a key set through PackageCaseDocketID is.
            _PackageCaseDocketID = Value
        End Set
    End Property

    ''' <summary>
    ''' Takes a database and a global object, keeps each only when it differs from the shared
    ''' instance, and calls Init last so Init sees the fields already set.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB before the override check below, so it also sees
        ' Nothing or the shared database when those are passed.
        MyBase.New(pDB)
        ' Keeping the shared global out of _GlobalClass leaves the field Nothing, so GlobalClass
        ' falls through to GlobalsShared; for example, passing Nothing or GlobalsShared both end
        ' with GlobalClass returning GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' pDB is written to _DB_ only when it is a non-Nothing database other than DataBaseShared;
        ' otherwise _DB_ keeps whatever the base constructor gave it.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        ' Init runs after both overrides are in place, so anything Init or its base version reads
        ' from _DB_ or GlobalClass already reflects the arguments.
        Init()
    End Sub

    Public Sub New()
        ' Builds the row with the base defaults only; _GlobalClass stays Nothing, so GlobalClass
        ' returns GlobalsShared.
        MyBase.New()

        ' Both constructors end here, so the _HasChildTable setting below applies however the row
        ' is created.
        Init()
    End Sub
    ''' <summary>
    ''' Initialize the Class 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Overrides Sub Init()
        ' The base Init runs first so that the assignment below is not overwritten by whatever the
        ' base sets.
        MyBase.Init()
        ' Marks this row type as one that has a child table; the flag is set again on every Init
        ' call.
        _HasChildTable = True
    End Sub

    'Events for the Fields
    ''' <summary>
    ''' Event fired when the value in the "PackageCaseDocketID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""PackageCaseDocketID"" property changes.")> _
    Public Event PackageCaseDocketIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "PackageID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""PackageID"" property changes.")> _
    Public Event PackageIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CaseDocketID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes.")> _
    Public Event CaseDocketIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Review" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Review"" property changes.")> _
    Public Event ReviewChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Reject" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Reject"" property changes.")> _
    Public Event RejectChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Sign" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Sign"" property changes.")> _
    Public Event SignChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ReviewDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ReviewDate"" property changes.")> _
    Public Event ReviewDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SignDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""SignDate"" property changes.")> _
    Public Event SignDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RejectDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""RejectDate"" property changes.")> _
    Public Event RejectDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ReviewPartyID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ReviewPartyID"" property changes.")> _
    Public Event ReviewPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SignPartyID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""SignPartyID"" property changes.")> _
    Public Event SignPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RejectPartyID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""RejectPartyID"" property changes.")> _
    Public Event RejectPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Finalized" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""Finalized"" property changes.")> _
    Public Event FinalizedChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "FinalizedPartyID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""FinalizedPartyID"" property changes.")> _
    Public Event FinalizedPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "FinalizedDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""FinalizedDate"" property changes.")> _
    Public Event FinalizedDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SignMethod" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""SignMethod"" property changes.")> _
    Public Event SignMethodChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "SignData" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""SignData"" property changes.")> _
    Public Event SignDataChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RejectReason" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""RejectReason"" property changes.")> _
    Public Event RejectReasonChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ActionRequiredBy" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""ActionRequiredBy"" property changes.")> _
    Public Event ActionRequiredByChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "FollowUp" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""FollowUp"" property changes.")> _
    Public Event FollowUpChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "WorkQueueTypeID" property changes.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
    System.ComponentModel.Description("Event fired when the value in the ""WorkQueueTypeID"" property changes.")> _
    Public Event WorkQueueTypeIDChanged As EventHandler


    ''' <summary>
    ''' Primary Key
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' Primary Key
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="PackageCaseDocketID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Primary Key")> _
    Public Overridable Property PackageCaseDocketID() As Integer
        Get
            ' Returns the backing field directly, with no database access, so the value is
            ' whatever was last assigned or loaded.
            Return Me._PackageCaseDocketID
        End Get
        Set(ByVal Value As Integer)

            ' An unchanged value exits here, so reassigning the current key calls neither
            ' ValueChanged nor the event; for example, setting 42 when 42 is stored does nothing.
            If Not Me._PackageCaseDocketID = Value Then
                ' ValueChanged is called before the field is overwritten, so it receives the prior
                ' value; swapping these two lines would hand it the new value twice.
                ValueChanged("PackageCaseDocketID", _PackageCaseDocketID, Value)
                Me._PackageCaseDocketID = Value
                ' Only the event depends on _bSuppressDirty; ValueChanged above and the assignment
                ' run either way, so suppressing it silences listeners but still records the
                ' change.
                If Not _bSuppressDirty Then
                    RaiseEvent PackageCaseDocketIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' PackageID from tblPackage
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' PackageID from tblPackage
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PackageID from tblPackage", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="PackageID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("PackageID from tblPackage")> _
    Public Overridable Property PackageID() As Integer
        Get
            ' Returns the stored PackageID with no lookup of the package row.
            Return Me._PackageID
        End Get
        Set(ByVal Value As Integer)

            ' Integer equality decides the change; setting PackageID from 0 to 7 calls
            ' ValueChanged("PackageID", 0, 7), stores 7 and raises PackageIDChanged.
            If Not Me._PackageID = Value Then
                ValueChanged("PackageID", _PackageID, Value)
                Me._PackageID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent PackageIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' CaseDocketID from tblCaseDocket
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' CaseDocketID from tblCaseDocket
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseDocketID from tblCaseDocket", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="CaseDocketID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("CaseDocketID from tblCaseDocket")> _
    Public Overridable Property CaseDocketID() As Integer
        Get
            Return Me._CaseDocketID
        End Get
        Set(ByVal Value As Integer)

            ' Same compare-then-record sequence as PackageID; changing CaseDocketID moves this row
            ' to another docket without any check that the docket exists.
            If Not Me._CaseDocketID = Value Then
                ValueChanged("CaseDocketID", _CaseDocketID, Value)
                Me._CaseDocketID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Need to review
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks>
    ''' Need to review
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Need to review", MaxLength:=1, NativeType:="bit", DefaultValue:="", OBTS:=False, ColumnName:="Review"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Need to review")> _
    Public Overridable Property Review() As Boolean
        Get
            Return Me._Review
        End Get
        Set(ByVal Value As Boolean)

            ' Boolean comparison means only a real flip (False to True or back) is recorded;
            ' setting True twice records once.
            If Not Me._Review = Value Then
                ValueChanged("Review", _Review, Value)
                Me._Review = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ReviewChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, NativeType:="bit", DefaultValue:="", OBTS:=False, ColumnName:="Reject"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property Reject() As Boolean
        Get
            Return Me._Reject
        End Get
        Set(ByVal Value As Boolean)

            ' Marked Obsolete only because its column lacks a description; the getter and setter
            ' still work like the other Boolean fields.
            If Not Me._Reject = Value Then
                ValueChanged("Reject", _Reject, Value)
                Me._Reject = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RejectChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Need to Sign
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks>
    ''' Need to Sign
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Need to Sign", MaxLength:=1, NativeType:="bit", DefaultValue:="", OBTS:=False, ColumnName:="Sign"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Need to Sign")> _
    Public Overridable Property Sign() As Boolean
        Get
            Return Me._Sign
        End Get
        Set(ByVal Value As Boolean)

            ' Setting Sign does not touch SignDate, SignPartyID, SignMethod or SignData; callers
            ' set those separately.
            If Not Me._Sign = Value Then
                ValueChanged("Sign", _Sign, Value)
                Me._Sign = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SignChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date reviewed
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>
    ''' Date reviewed
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date reviewed", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=False, ColumnName:="ReviewDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date reviewed")> _
    Public Overridable Property ReviewDate() As DateTime
        Get
            Return Me._ReviewDate
        End Get
        Set(ByVal Value As DateTime)

            ' DateTime equality compares ticks, so a value differing from the stored one by any
            ' fraction of a second counts as a change and is recorded.
            If Not Me._ReviewDate = Value Then
                ValueChanged("ReviewDate", _ReviewDate, Value)
                Me._ReviewDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ReviewDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date signed
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>
    ''' Date signed
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date signed", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=False, ColumnName:="SignDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date signed")> _
    Public Overridable Property SignDate() As DateTime
        Get
            Return Me._SignDate
        End Get
        Set(ByVal Value As DateTime)

            ' SignDate is independent of Sign; setting the date leaves the Sign flag as it is.
            If Not Me._SignDate = Value Then
                ValueChanged("SignDate", _SignDate, Value)
                Me._SignDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SignDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=False, ColumnName:="RejectDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property RejectDate() As DateTime
        Get
            Return Me._RejectDate
        End Get
        Set(ByVal Value As DateTime)

            ' Obsolete for the missing column description only; it records changes the same way
            ' ReviewDate does.
            If Not Me._RejectDate = Value Then
                ValueChanged("RejectDate", _RejectDate, Value)
                Me._RejectDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RejectDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reviewed By Party ID
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' Reviewed By Party ID
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Reviewed By Party ID", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="ReviewPartyID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Reviewed By Party ID")> _
    Public Overridable Property ReviewPartyID() As Integer
        Get
            Return Me._ReviewPartyID
        End Get
        Set(ByVal Value As Integer)

            ' Party ID setters check only for a different Integer; 0 is an ordinary value here, so
            ' clearing a party back to 0 is recorded as a change.
            If Not Me._ReviewPartyID = Value Then
                ValueChanged("ReviewPartyID", _ReviewPartyID, Value)
                Me._ReviewPartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ReviewPartyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Signed by Party ID
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' Signed by Party ID
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Signed by Party ID", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="SignPartyID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Signed by Party ID")> _
    Public Overridable Property SignPartyID() As Integer
        Get
            Return Me._SignPartyID
        End Get
        Set(ByVal Value As Integer)

            ' Stores the signer's party ID; the SignData description relies on it when SignMethod
            ' is 3, but no code here links the two.
            If Not Me._SignPartyID = Value Then
                ValueChanged("SignPartyID", _SignPartyID, Value)
                Me._SignPartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SignPartyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="RejectPartyID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property RejectPartyID() As Integer
        Get
            Return Me._RejectPartyID
        End Get
        Set(ByVal Value As Integer)

            ' Obsolete for the missing description only; changes go through ValueChanged and
            ' RejectPartyIDChanged like the other party IDs.
            If Not Me._RejectPartyID = Value Then
                ValueChanged("RejectPartyID", _RejectPartyID, Value)
                Me._RejectPartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RejectPartyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Finalized
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks>
    ''' Finalized
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Finalized", MaxLength:=1, NativeType:="bit", DefaultValue:="", OBTS:=False, ColumnName:="Finalized"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Finalized")> _
    Public Overridable Property Finalized() As Boolean
        Get
            Return Me._Finalized
        End Get
        Set(ByVal Value As Boolean)

            ' Setting Finalized does not fill FinalizedPartyID or FinalizedDate; each of the three
            ' is set and recorded on its own.
            If Not Me._Finalized = Value Then
                ValueChanged("Finalized", _Finalized, Value)
                Me._Finalized = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FinalizedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Finalized by PartyID
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' Finalized by PartyID
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Finalized by PartyID", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="FinalizedPartyID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Finalized by PartyID")> _
    Public Overridable Property FinalizedPartyID() As Integer
        Get
            Return Me._FinalizedPartyID
        End Get
        Set(ByVal Value As Integer)

            ' A change here raises only FinalizedPartyIDChanged; listeners on FinalizedChanged are
            ' not notified.
            If Not Me._FinalizedPartyID = Value Then
                ValueChanged("FinalizedPartyID", _FinalizedPartyID, Value)
                Me._FinalizedPartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FinalizedPartyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date the CaseDocket was finalized
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>
    ''' Date the CaseDocket was finalized
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the CaseDocket was finalized", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=False, ColumnName:="FinalizedDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date the CaseDocket was finalized")> _
    Public Overridable Property FinalizedDate() As DateTime
        Get
            Return Me._FinalizedDate
        End Get
        Set(ByVal Value As DateTime)

            ' Starts at MinValue, so a row whose date was never assigned reads back as MinValue
            ' even when Finalized is True.
            If Not Me._FinalizedDate = Value Then
                ValueChanged("FinalizedDate", _FinalizedDate, Value)
                Me._FinalizedDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FinalizedDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' 1: Typed, 2:Draw, 3: Use Saved
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' 1: Typed, 2:Draw, 3: Use Saved
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="1: Typed, 2:Draw, 3: Use Saved", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="SignMethod"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("1: Typed, 2:Draw, 3: Use Saved")> _
    Public Overridable Property SignMethod() As Integer
        Get
            Return Me._SignMethod
        End Get
        Set(ByVal Value As Integer)

            ' Any Integer passes this check, including values outside 1 to 3; for example, setting
            ' 5 is recorded and stored as 5.
            If Not Me._SignMethod = Value Then
                ValueChanged("SignMethod", _SignMethod, Value)
                Me._SignMethod = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SignMethodChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' SignMethod: if 1, then text, if 2 then contains coordinates of dran signature i.e. [{lx:20,ly:34,mx:20,my:34},{lx:21,ly:33,mx:20,my:34},…], if 3 then use the Signature value from tblParty for the partyid of the signer.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks>
    ''' SignMethod: if 1, then text, if 2 then contains coordinates of dran signature i.e. [{lx:20,ly:34,mx:20,my:34},{lx:21,ly:33,mx:20,my:34},…], if 3 then use the Signature value from tblParty for the partyid of the signer.
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SignMethod: if 1, then text, if 2 then contains coordinates of dran signature i.e. [{lx:20,ly:34,mx:20,my:34},{lx:21,ly:33,mx:20,my:34},…], if 3 then use the Signature value from tblParty for the partyid of the signer.", MaxLength:=-1, NativeType:="varchar", DefaultValue:="", OBTS:=False, ColumnName:="SignData"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("SignMethod: if 1, then text, if 2 then contains coordinates of dran signature i.e. [{lx:20,ly:34,mx:20,my:34},{lx:21,ly:33,mx:20,my:34},…], if 3 then use the Signature value from tblParty for the partyid of the signer.")> _
    Public Overridable Property SignData() As String
        Get
            Return Me._SignData
        End Get
        Set(ByVal Value As String)

            ' VB string equality treats Nothing as equal to String.Empty, so setting Nothing over
            ' an empty value exits here; the comparison uses the untrimmed Value.
            If Not Me._SignData = Value Then
                ' ValueChanged receives Value as passed, untrimmed and possibly Nothing, while the
                ' field below stores the trimmed form.
                ValueChanged("SignData", _SignData, Value)
                ' Nothing becomes String.Empty and surrounding spaces are removed; for example,
                ' with "abc" stored, setting " abc " differs at the comparison, is recorded and
                ' raises the event, yet the stored value stays "abc".
                Me._SignData = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SignDataChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, NativeType:="varchar", DefaultValue:="", OBTS:=False, ColumnName:="RejectReason"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property RejectReason() As String
        Get
            Return Me._RejectReason
        End Get
        Set(ByVal Value As String)

            ' Same VB string comparison as SignData: Nothing equals String.Empty here, and padding
            ' alone makes the value count as changed.
            If Not Me._RejectReason = Value Then
                ValueChanged("RejectReason", _RejectReason, Value)
                ' Stored trimmed with Nothing turned into String.Empty, so the getter never
                ' returns Nothing; ValueChanged above saw the raw input.
                Me._RejectReason = If(Value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent RejectReasonChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' Party ID that created this record.
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=False, ColumnName:="CreateByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)

            ' Nothing here fills this from the current user; it changes only when a caller or a
            ' load assigns it.
            If Not Me._CreateByUserID = Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                Me._CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>
    ''' The date/time this record was created.
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, NativeType:="datetime", DefaultValue:="(getdate())", OBTS:=False, ColumnName:="CreateDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As DateTime)

            ' The getdate default shown in the attribute is not applied by this setter; the field
            ' remains MinValue until something assigns it.
            If Not Me._CreateDate = Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                Me._CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' Party ID that last modified this record.
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=False, ColumnName:="ModifyByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)

            ' Like CreateByUserID, this is not stamped automatically by anything in this class;
            ' setting it goes through the usual ValueChanged path.
            If Not Me._ModifyByUserID = Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                Me._ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>
    ''' The last date/time this record was modified.
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, NativeType:="datetime", DefaultValue:="(getdate())", OBTS:=False, ColumnName:="ModifyDate"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As DateTime)

            ' Equality on ticks means restamping with a new time always records a change, while
            ' assigning the identical DateTime does not.
            If Not Me._ModifyDate = Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                Me._ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date the action is required by
    ''' </summary>
    ''' <value>DateTime</value>
    ''' <returns>DateTime</returns>
    ''' <remarks>
    ''' Date the action is required by
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the action is required by", MaxLength:=8, NativeType:="datetime", DefaultValue:="", OBTS:=False, ColumnName:="ActionRequiredBy"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date the action is required by")> _
    Public Overridable Property ActionRequiredBy() As DateTime
        Get
            Return Me._ActionRequiredBy
        End Get
        Set(ByVal Value As DateTime)

            ' Assigning MinValue when another date is stored is recorded as a change like any
            ' other date.
            If Not Me._ActionRequiredBy = Value Then
                ValueChanged("ActionRequiredBy", _ActionRequiredBy, Value)
                Me._ActionRequiredBy = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ActionRequiredByChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Wether there is a follow up.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks>
    ''' Wether there is a follow up.
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Wether there is a follow up.", MaxLength:=1, NativeType:="bit", DefaultValue:="", OBTS:=False, ColumnName:="FollowUp"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Wether there is a follow up.")> _
    Public Overridable Property FollowUp() As Boolean
        Get
            Return Me._FollowUp
        End Get
        Set(ByVal Value As Boolean)

            ' Boolean flip check like Review; FollowUp has no link in this class to
            ' ActionRequiredBy.
            If Not Me._FollowUp = Value Then
                ValueChanged("FollowUp", _FollowUp, Value)
                Me._FollowUp = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FollowUpChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, NativeType:="int", DefaultValue:="", OBTS:=False, ColumnName:="WorkQueueTypeID"), _
    System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property WorkQueueTypeID() As Integer
        Get
            Return Me._WorkQueueTypeID
        End Get
        Set(ByVal Value As Integer)

            ' Obsolete for the missing description only; it stores any Integer and reports changes
            ' through WorkQueueTypeIDChanged.
            If Not Me._WorkQueueTypeID = Value Then
                ValueChanged("WorkQueueTypeID", _WorkQueueTypeID, Value)
                Me._WorkQueueTypeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent WorkQueueTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Lets the base class release its resources first, then clears the reference this class added.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' With _GlobalClass cleared, any later read of GlobalClass returns GlobalsShared instead
        ' of the global passed to the constructor.
        _GlobalClass = Nothing
    End Sub

End Class
#End Region
