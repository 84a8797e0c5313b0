' Holds one row of tblCasePartyType in memory, with a protected field, a public property and a
' change event for each column. Every column setter follows the same sequence. It skips the work
' when the value is unchanged, checks text against its column length, and passes the property name
' with the old and new values to the inherited ValueChanged. It then stores the value (text
' trimmed) and raises the matching event unless _bSuppressDirty is set. ID and CasePartyTypeID
' share one field, but only CasePartyTypeID goes through that sequence. The constructor keeps the
' database handle and cGlobal only when they differ from the CourtDataLayer shared instances, and
' GlobalClass falls back to the shared one.
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The FENRIZATableInfo attribute ties this row class to tblCasePartyType and names cCasePartyType
''' and cCasePartyTypes as its single-row and collection classes; ParentCasePartyTypes below casts
''' to that collection type. Being MustInherit, rows exist only as instances of a derived class, and
''' the Serializable attribute lets the protected fields below be serialized with the object.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCasePartyType", "Stores CasePartyTypes allowed per CourtType.", FENRIZATableInfo.eClassType.SearchObject, FENRIZATableInfo.eCollectionOrItem.CollectionItem _
, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyType", CollectionClassName:="cCasePartyTypes", IsAdminClass:=True, HasGlobalPointer:=True _
, IsSettingsClass:=False)> <ComponentModel.Category("Foreign Parents")> <ComponentModel.Description("Stores CasePartyTypes allowed per CourtType. - Individual Row Class for the tblCasePartyType Table")> _
Public MustInherit Class cBaseCasePartyType
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Class Global Variable"
    ''' <summary>
    ''' Stays Nothing whenever the caller passed no cGlobal or passed CourtDataLayer.GlobalsShared
    ''' itself. In that case GlobalClass resolves the shared instance on each read instead of
    ''' holding its own reference to it. Dispose sets it back to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Class Variables"
    ''' <summary>
    ''' Assigning Nothing to a value-type field gives that type's default, so every Integer key and
    ''' ID here starts at 0. A newly constructed object therefore reports CasePartyTypeID,
    ''' CourtTypeID and CaseTypeID as 0 until they are assigned.
    ''' </summary>
    Protected _CasePartyTypeID As Integer = Nothing
    Protected _CourtTypeID As Integer = Nothing
    Protected _CaseTypeID As Integer = Nothing
    ''' <summary>
    ''' Text fields start as String.Empty rather than Nothing. Because VB string comparison treats
    ''' Nothing and an empty string as equal, assigning either one to a fresh object is seen as no
    ''' change and nothing happens.
    ''' </summary>
    Protected _CasePartyType As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _PresentationOrder As Integer = Nothing
    ''' <summary>
    ''' Every Boolean flag declared here starts False, whatever default expression its column's
    ''' DBColumn attribute records. A new object therefore reports all Allow and Show flags as off
    ''' until they are set.
    ''' </summary>
    Protected _AllowDisposition As Boolean = Nothing
    Protected _DisposeRelatedParties As Boolean = Nothing
    ''' <summary>
    ''' SpecialUseCode is a Short that nothing in this class range-checks. The numbered list exists
    ''' only as description text on the property, so any Short, negative ones included, can be
    ''' stored.
    ''' </summary>
    Protected _SpecialUseCode As Short = Nothing
    Protected _AllowAttorney As Boolean = Nothing
    Protected _Required As Boolean = Nothing
    Protected _FilingParty As Boolean = Nothing
    Protected _RespondingParty As Boolean = Nothing
    Protected _AvailableInNewCase As Boolean = Nothing
    Protected _SearchByPartyType As Boolean = Nothing
    Protected _ExcludeFromSearchResultsOnWeb As Boolean = Nothing
    ''' <summary>
    ''' Both DefaultTransaction fields start at 0, the value their descriptions call not selected.
    ''' Their setters do not restrict them to the three codes the descriptions list.
    ''' </summary>
    Protected _DefaultTransactionParty As Short = Nothing
    Protected _DefaultTransactionOnBehalfOfParty As Short = Nothing
    Protected _CCISPartyType As String = String.Empty
    Protected _ShowDOD_General As Boolean = Nothing
    Protected _ShowGender_General As Boolean = Nothing
    Protected _ShowDOB_General As Boolean = Nothing
    Protected _CreateByUserID As Integer = Nothing
    ''' <summary>
    ''' CreateDate and ModifyDate start at Date.MinValue, midnight on January 1 of year 1, not at
    ''' the current time. The (getdate()) default named in their attributes is not applied anywhere
    ''' in this class.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As Date = Nothing
    Protected _AllowPartySeal As Boolean = Nothing
    Protected _AllowPartyExpunge As Boolean = Nothing
    Protected _AllowPartyHistory As Boolean = Nothing
    Protected _AllowRestitution As Boolean = Nothing
    Protected _AllowConfidentialParty As Boolean = Nothing
    Protected _ShowActiveProcessAlert As Boolean = Nothing
    Protected _ShowCasePartyAttributes As Boolean = Nothing
    Protected _AllowPrimaryPartyType As Boolean = Nothing
    ''' <summary>
    ''' _Active starts False even though the Active column attribute records ((1)) as its default. A
    ''' new object reads Active = False until True is assigned.
    ''' </summary>
    Protected _Active As Boolean = Nothing
    Protected _AllowChangeParty As Boolean = Nothing
    Protected _AllowERecord As Boolean = Nothing
    Protected _AllowDeactivate As Boolean = Nothing

#End Region

    ''' <summary>
    ''' Returns the cGlobal kept by the constructor, or CourtDataLayer.GlobalsShared when none was
    ''' kept. The fallback is read on every call, so a row without its own cGlobal follows whatever
    ''' GlobalsShared holds at that moment. After Dispose clears _GlobalClass, every row falls back
    ''' to the shared instance.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a row bound to a database handle and a cGlobal. pDB goes to the base constructor
    ''' first. The two checks that follow only decide whether this object keeps a separate
    ''' reference, and Init runs last so that it sees those references already settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A private cGlobal is kept only when one was supplied and it is not the shared instance.
        ' Passing Nothing or passing GlobalsShared both leave _GlobalClass as Nothing, and
        ' GlobalClass then reads the shared one.
        If Not pGlobal Is Nothing AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' _DB_ is assigned here only for a handle that is neither Nothing nor
        ' CourtDataLayer.DataBaseShared. In those two cases the field keeps whatever the base
        ' constructor left in it.
        If (Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso Not (pDB Is Nothing)) Then _DB_ = pDB
        ' Init comes after both reference checks, so an Init override in a derived class can rely
        ' on _GlobalClass and _DB_ having their final values.
        Init()
    End Sub

    ''' <summary>
    ''' VB inserts an implicit call to the base parameterless constructor before Init runs. No
    ''' database handle or cGlobal is recorded by this class, so GlobalClass resolves to
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Runs the base initialisation first and then forces _HasChildTable to False, so this
    ''' override's value wins over anything the base Init assigns to that flag. Swapping the two
    ''' lines would let the base value stand.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Exposes the inherited ParentCollection typed as cCasePartyTypes. DirectCast does no
    ''' conversion: a Nothing parent yields Nothing, and a parent collection of any other type
    ''' raises InvalidCastException. The ComponentModel attributes keep the property out of data
    ''' binding and property grids.
    ''' </summary>
    <ComponentModel.Bindable(False)> <ComponentModel.ListBindable(False)> <ComponentModel.Browsable(False)> <ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCasePartyTypes() As cCasePartyTypes
        Get
            Return DirectCast(ParentCollection, cCasePartyTypes)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the same _CasePartyTypeID field as CasePartyTypeID, but its setter has
    ''' no unchanged check, no ValueChanged call and no event. Setting ID = 42 stores 42 silently.
    ''' Setting CasePartyTypeID = 42 on a row holding 7 reports 7 and 42 to ValueChanged and raises
    ''' CasePartyTypeIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CasePartyTypeID
        End Get
        Set(ByVal value As Integer)
            _CasePartyTypeID = value
        End Set
    End Property

#Region "Fired Events"

    ''' <summary>
    ''' Each change event below is raised from exactly one place, its property's setter. That
    ''' happens only after the new value is stored and only while _bSuppressDirty is False.
    ''' Assigning a value equal to the stored one raises nothing.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CasePartyTypeID"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CasePartyTypeIDChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CaseTypeIDChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CasePartyType"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CasePartyTypeChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event DescriptionChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""PresentationOrder"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event PresentationOrderChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowDisposition"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowDispositionChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""DisposeRelatedParties"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event DisposeRelatedPartiesChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""SpecialUseCode"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event SpecialUseCodeChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowAttorney"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowAttorneyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""Required"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event RequiredChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""FilingParty"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event FilingPartyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""RespondingParty"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event RespondingPartyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AvailableInNewCase"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AvailableInNewCaseChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""SearchByPartyType"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event SearchByPartyTypeChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ExcludeFromSearchResultsOnWeb"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ExcludeFromSearchResultsOnWebChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""DefaultTransactionParty"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event DefaultTransactionPartyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""DefaultTransactionOnBehalfOfParty"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event DefaultTransactionOnBehalfOfPartyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CCISPartyType"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CCISPartyTypeChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ShowDOD_General"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ShowDOD_GeneralChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ShowGender_General"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ShowGender_GeneralChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ShowDOB_General"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ShowDOB_GeneralChanged As System.EventHandler

    ''' <summary>
    ''' The audit columns raise their events through the same setter path as the editable columns.
    ''' Assigning them from code is therefore reported to ValueChanged and to listeners like any
    ''' other change.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowPartySeal"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowPartySealChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowPartyExpunge"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowPartyExpungeChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowPartyHistory"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowPartyHistoryChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowRestitution"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowRestitutionChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowConfidentialParty"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowConfidentialPartyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ShowActiveProcessAlert"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ShowActiveProcessAlertChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""ShowCasePartyAttributes"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ShowCasePartyAttributesChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowPrimaryPartyType"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowPrimaryPartyTypeChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""Active"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event ActiveChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowChangeParty"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowChangePartyChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowERecord"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowERecordChanged As System.EventHandler

    <ComponentModel.Description("Event fired when the value in the ""AllowDeactivate"" property changes.")> <ComponentModel.Category("Field Change Events")> _
    Public Event AllowDeactivateChanged As System.EventHandler

#End Region

    ''' <summary>
    ''' Primary key/identity field for tblCasePartyType.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCasePartyType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyTypeID")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Primary key/identity field for tblCasePartyType.")> Public Overridable Property CasePartyTypeID() As Integer
        Get
            Return _CasePartyTypeID
        End Get
        Set(ByVal Value As Integer)
            ' The equality test makes assigning the same key again a no-op: ValueChanged is not
            ' called and no event fires. ValueChanged runs before the field is overwritten, so
            ' during that call the field still holds the old key. For example, on a change from 7
            ' to 9 the field reads 7 inside ValueChanged.
            If _CasePartyTypeID <> Value Then
                ValueChanged("CasePartyTypeID", _CasePartyTypeID, Value)
                _CasePartyTypeID = Value
                ' Handlers receive Me as sender and EventArgs.Empty, so they read the new key from
                ' the property. When _bSuppressDirty is True the key still changes and
                ' ValueChanged has still run; only this notification is skipped.
                If Not _bSuppressDirty Then RaiseEvent CasePartyTypeIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' CourtTypeID from tblCourtType.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID from tblCourtType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("CourtTypeID from tblCourtType.")> Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Nothing here checks the ID against tblCourtType. Zero, the starting value, is
            ' accepted and compared like any other number. Changing 3 to 5 passes (3, 5) to
            ' ValueChanged, stores 5, and then raises CourtTypeIDChanged.
            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' CaseTypeID from tblCaseType.  Overrides case party types available by court type.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID from tblCaseType.  Overrides case party types available by court type.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("CaseTypeID from tblCaseType.  Overrides case party types available by court type.")> Public Overridable Property CaseTypeID() As Integer
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is stored, and this setter does not compare CaseTypeID with CourtTypeID
            ' or check that the two belong together. Assigning 12 onto a stored 12 does nothing at
            ' all.
            If _CaseTypeID <> Value Then
                ValueChanged("CaseTypeID", _CaseTypeID, Value)
                _CaseTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' CasePartyTypes allowed per CourtType.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CasePartyTypes allowed per CourtType.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CasePartyType")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("CasePartyTypes allowed per CourtType.")> Public Overridable Property CasePartyType() As String
        Get
            Return _CasePartyType
        End Get
        Set(ByVal Value As String)
            ' The change test and the 50-character limit both use the raw input, while the stored
            ' text is trimmed. Assigning "DEF " onto "DEF" therefore counts as a change:
            ' ValueChanged receives "DEF ", "DEF" is stored again, and the event fires. Value must
            ' not be Nothing when it differs from the stored text, because its Length is read.
            If _CasePartyType <> Value Then
                ' The length check runs before ValueChanged and before the field is touched, so a
                ' rejected value leaves the row unchanged. Input of 48 characters plus three
                ' trailing spaces (51 in total) throws even though its trimmed form would fit.
                ' GetCurrentMethod inside this setter reports the accessor name set_CasePartyType.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CasePartyType", _CasePartyType, Value)
                _CasePartyType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CasePartyTypeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Description to use for CasePartyTypes for the specified CourtType.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description to use for CasePartyTypes for the specified CourtType.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Description to use for CasePartyTypes for the specified CourtType.")> Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' Same order of steps as CasePartyType, with a 255-character limit that matches the
            ' varchar(255) column. A 255-character value passes and a 256-character value throws
            ' MaxLengthExceededException with no state changed.
            If _Description <> Value Then
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Description", _Description, Value)
                ' Trimming removes leading spaces as well as trailing ones, so "  Plaintiff" is
                ' stored as "Plaintiff". Because the comparison uses the untrimmed input,
                ' assigning the same padded text twice reports a change both times: "x " differs
                ' from the stored "x" on every call.
                _Description = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Order to display party types on the party screen.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order to display party types on the party screen.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PresentationOrder")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Order to display party types on the party screen.")> Public Overridable Property PresentationOrder() As Integer
        Get
            Return _PresentationOrder
        End Get
        Set(ByVal Value As Integer)
            ' There is no bounds or uniqueness check: negative numbers and numbers already used by
            ' other rows in the same collection are stored as given. This class does not sort by
            ' the value.
            If _PresentationOrder <> Value Then
                ValueChanged("PresentationOrder", _PresentationOrder, Value)
                _PresentationOrder = Value
                If Not _bSuppressDirty Then RaiseEvent PresentationOrderChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the party type can be disposed for the specified CourtType.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the party type can be disposed for the specified CourtType.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowDisposition")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if the party type can be disposed for the specified CourtType.")> Public Overridable Property AllowDisposition() As Boolean
        Get
            Return _AllowDisposition
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean assignment either flips the flag or does nothing. A flip from False to
            ' True passes ("AllowDisposition", False, True) to ValueChanged, stores True, and then
            ' raises AllowDispositionChanged.
            If _AllowDisposition <> Value Then
                ValueChanged("AllowDisposition", _AllowDisposition, Value)
                _AllowDisposition = Value
                If Not _bSuppressDirty Then RaiseEvent AllowDispositionChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' When this party is disposed, ask the user if they would like to dipose all related parties.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="When this party is disposed, ask the user if they would like to dipose all related parties.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DisposeRelatedParties")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("When this party is disposed, ask the user if they would like to dipose all related parties.")> Public Overridable Property DisposeRelatedParties() As Boolean
        Get
            Return _DisposeRelatedParties
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is only stored and announced here; nothing in this class prompts anyone or
            ' touches related parties. Its column default ((0)) agrees with the False the field
            ' starts at.
            If _DisposeRelatedParties <> Value Then
                ValueChanged("DisposeRelatedParties", _DisposeRelatedParties, Value)
                _DisposeRelatedParties = Value
                If Not _bSuppressDirty Then RaiseEvent DisposeRelatedPartiesChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' SpecialUseCode for case party type
    ''' 0;Not Set|1;Defendant|2;Plaintiff|3;Judge|4;Attorney|5;Agency|6;Officer|7;Bond Depositor|8;Bond Insurance|9;Victim|10;Witness|11;Parent/Guardian|12;Other|13;Clerk|14;County Clerk|15;System|16;ProbationOfficer|17;eFileProSeAgent|18;eFileArbitrator|19;eFileLawFirm|20;eFileProcessServer|21;eFileCourtReporter|22;eFileMediator|23;eFileMentalHealthPro
    ''' </summary>
    ''' <value>Short</value>
    ''' <returns>Short</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="SpecialUseCode for case party type" & vbNewLine & "0;Not Set" & _
    "|1;Defendant|2;Plaintiff|3;Judge|4;Attorney|5;Agency|6;Officer|7;Bond Depositor|8;Bond Insurance|9;Victim|10;Witness|11;Paren" & _
    "t/Guardian|12;Other|13;Clerk|14;County Clerk|15;System|16;ProbationOfficer|17;eFileProSeAgent|18;eFileArbitrator|19;e" & _
    "FileLawFirm|20;eFileProcessServer|21;eFileCourtReporter|22;eFileMediator|23;eFileMentalHealthPro", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="SpecialUseCode")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("SpecialUseCode for case party type" & vbNewLine & "0;Not Set" & _
    "|1;Defendant|2;Plaintiff|3;Judge|4;Attorney|5;Agency|6;Officer|7;Bond Depositor|8;Bond Insurance|9;Victim|10;Witness|11;Paren" & _
    "t/Guardian|12;Other|13;Clerk|14;County Clerk|15;System|16;ProbationOfficer|17;eFileProSeAgent|18;eFileArbitrator|19;e" & _
    "FileLawFirm|20;eFileProcessServer|21;eFileCourtReporter|22;eFileMediator|23;eFileMentalHealthPro")> Public Overridable Property SpecialUseCode() As Short
        Get
            Return _SpecialUseCode
        End Get
        Set(ByVal Value As Short)
            ' Any Short passes, including values outside the numbered list in the description. A
            ' change from 0 to 9 passes (0, 9) to ValueChanged and raises SpecialUseCodeChanged,
            ' and a change to -5 is handled the same way.
            If _SpecialUseCode <> Value Then
                ValueChanged("SpecialUseCode", _SpecialUseCode, Value)
                _SpecialUseCode = Value
                If Not _bSuppressDirty Then RaiseEvent SpecialUseCodeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the case party type allows an attorney.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the case party type allows an attorney.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowAttorney")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if the case party type allows an attorney.")> Public Overridable Property AllowAttorney() As Boolean
        Get
            Return _AllowAttorney
        End Get
        Set(ByVal Value As Boolean)
            ' This class only stores the flag and raises AllowAttorneyChanged. Nothing here adds,
            ' removes or checks attorneys when the flag changes.
            If _AllowAttorney <> Value Then
                ValueChanged("AllowAttorney", _AllowAttorney, Value)
                _AllowAttorney = Value
                If Not _bSuppressDirty Then RaiseEvent AllowAttorneyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if this case party type is required at case initiation.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this case party type is required at case initiation.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Required")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if this case party type is required at case initiation.")> Public Overridable Property Required() As Boolean
        Get
            Return _Required
        End Get
        Set(ByVal Value As Boolean)
            ' Each setter looks only at its own field, so combinations are not validated. For
            ' example, Required = True together with AvailableInNewCase = False is accepted
            ' without complaint.
            If _Required <> Value Then
                ValueChanged("Required", _Required, Value)
                _Required = Value
                If Not _bSuppressDirty Then RaiseEvent RequiredChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates this party type is the filing party
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates this party type is the filing party", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FilingParty")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates this party type is the filing party")> Public Overridable Property FilingParty() As Boolean
        Get
            Return _FilingParty
        End Get
        Set(ByVal Value As Boolean)
            ' FilingParty and RespondingParty are separate fields, so one row can hold True in
            ' both. Setting one does not clear the other, and only the changed property's event
            ' fires.
            If _FilingParty <> Value Then
                ValueChanged("FilingParty", _FilingParty, Value)
                _FilingParty = Value
                If Not _bSuppressDirty Then RaiseEvent FilingPartyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates this party type is the responding party
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates this party type is the responding party", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="RespondingParty")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates this party type is the responding party")> Public Overridable Property RespondingParty() As Boolean
        Get
            Return _RespondingParty
        End Get
        Set(ByVal Value As Boolean)
            ' A True here affects only this object. Other rows in the parent collection keep their
            ' own RespondingParty values, because the setter never reaches ParentCollection.
            If _RespondingParty <> Value Then
                ValueChanged("RespondingParty", _RespondingParty, Value)
                _RespondingParty = Value
                If Not _bSuppressDirty Then RaiseEvent RespondingPartyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the party type can be added in the new case initial screen.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the party type can be added in the new case initial screen.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AvailableInNewCase")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if the party type can be added in the new case initial screen.")> Public Overridable Property AvailableInNewCase() As Boolean
        Get
            Return _AvailableInNewCase
        End Get
        Set(ByVal Value As Boolean)
            ' Turning the flag off on a row whose Required flag is True is accepted, since this
            ' setter does not read Required. The change is reported as ("AvailableInNewCase",
            ' True, False).
            If _AvailableInNewCase <> Value Then
                ValueChanged("AvailableInNewCase", _AvailableInNewCase, Value)
                _AvailableInNewCase = Value
                If Not _bSuppressDirty Then RaiseEvent AvailableInNewCaseChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the PartySearch screen should be limited by party type when searching (i.e. ATT, AGCY, OFF, JDG should be limited by type on searches, but PLTF, DEF, VICT, WIT should not be limited by type on searches).
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the PartySearch screen should be limited by party type when searching (i.e. ATT, AGCY, OFF, JDG should be limited by type on searches, but PLTF, DEF, VICT, WIT should not be limited by type on searches).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SearchByPartyType")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if the PartySearch screen should be limited by party type when searching (i.e. ATT, AGCY, OFF, JDG should be limited by type on searches, but PLTF, DEF, VICT, WIT should not be limited by type on searches).")> Public Overridable Property SearchByPartyType() As Boolean
        Get
            Return _SearchByPartyType
        End Get
        Set(ByVal Value As Boolean)
            ' The setter performs no search and does not compare the party codes named in the
            ' description with CasePartyType. It stores whatever Boolean it is given.
            If _SearchByPartyType <> Value Then
                ValueChanged("SearchByPartyType", _SearchByPartyType, Value)
                _SearchByPartyType = Value
                If Not _bSuppressDirty Then RaiseEvent SearchByPartyTypeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates whether to exclude this party type from search results on the web
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether to exclude this party type from search results on the web", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromSearchResultsOnWeb")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates whether to exclude this party type from search results on the web")> Public Overridable Property ExcludeFromSearchResultsOnWeb() As Boolean
        Get
            Return _ExcludeFromSearchResultsOnWeb
        End Get
        Set(ByVal Value As Boolean)
            ' Independent of SearchByPartyType: both, either or neither can be True, and changing
            ' one raises only its own event.
            If _ExcludeFromSearchResultsOnWeb <> Value Then
                ValueChanged("ExcludeFromSearchResultsOnWeb", _ExcludeFromSearchResultsOnWeb, Value)
                _ExcludeFromSearchResultsOnWeb = Value
                If Not _bSuppressDirty Then RaiseEvent ExcludeFromSearchResultsOnWebChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Default party to use on new transactions when creating a transaction for a case.ENUM  0 = NOT SELECTED, 1= THIS PARTY, 2 = THIS PARTYS ATTORNEY 
    ''' </summary>
    ''' <value>Short</value>
    ''' <returns>Short</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Default party to use on new transactions when creating a transaction for a case.ENUM " & _
    " 0 = NOT SELECTED, 1= THIS PARTY, 2 = THIS PARTYS ATTORNEY ", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="DefaultTransactionParty")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Default party to use on new transactions when creating a transaction for a case.ENUM " & _
    " 0 = NOT SELECTED, 1= THIS PARTY, 2 = THIS PARTYS ATTORNEY ")> Public Overridable Property DefaultTransactionParty() As Short
        Get
            Return _DefaultTransactionParty
        End Get
        Set(ByVal Value As Short)
            ' Any Short is stored, so 3 or -1 are accepted even though the description lists only
            ' 0, 1 and 2. From the starting 0, assigning 2 passes (0, 2) to ValueChanged and then
            ' raises DefaultTransactionPartyChanged.
            If _DefaultTransactionParty <> Value Then
                ValueChanged("DefaultTransactionParty", _DefaultTransactionParty, Value)
                _DefaultTransactionParty = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultTransactionPartyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Default On Behalf Of party to use on new transactions when creating a transaction for a case.ENUM  0 = NOT SELECTED, 1= THIS PARTY, 2 = THIS PARTYS ATTORNEY 
    ''' </summary>
    ''' <value>Short</value>
    ''' <returns>Short</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Default On Behalf Of party to use on new transactions when creating a transaction for a cas" & _
    "e.ENUM  0 = NOT SELECTED, 1= THIS PARTY, 2 = THIS PARTYS ATTORNEY ", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="DefaultTransactionOnBehalfOfParty")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Default On Behalf Of party to use on new transactions when creating a transaction for a cas" & _
    "e.ENUM  0 = NOT SELECTED, 1= THIS PARTY, 2 = THIS PARTYS ATTORNEY ")> Public Overridable Property DefaultTransactionOnBehalfOfParty() As Short
        Get
            Return _DefaultTransactionOnBehalfOfParty
        End Get
        Set(ByVal Value As Short)
            ' Kept apart from DefaultTransactionParty, so the two can hold different codes, such
            ' as 1 here and 2 there. Changing one leaves the other untouched.
            If _DefaultTransactionOnBehalfOfParty <> Value Then
                ValueChanged("DefaultTransactionOnBehalfOfParty", _DefaultTransactionOnBehalfOfParty, Value)
                _DefaultTransactionOnBehalfOfParty = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultTransactionOnBehalfOfPartyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' PartyType to be used in CCIS export.  If CCISCode is left blank then that party type will not be exported.
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="PartyType to be used in CCIS export.  If CCISCode is left blank then that party type will not be ex" & _
    "ported.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCISPartyType")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("PartyType to be used in CCIS export.  If CCISCode is left blank then that party type will not be ex" & _
    "ported.")> Public Overridable Property CCISPartyType() As String
        Get
            Return _CCISPartyType
        End Get
        Set(ByVal Value As String)
            ' Whitespace-only input is stored as an empty string. Assigning "   " over an empty
            ' value passes the change test, so ValueChanged sees "   " and the event fires, yet
            ' the field ends up empty again. The 50-character limit is measured before trimming,
            ' as with CasePartyType.
            If _CCISPartyType <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CCISPartyType", _CCISPartyType, Value)
                _CCISPartyType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CCISPartyTypeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to show the Date Of Death column in the parties control on the general screen.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to show the Date Of Death column in the parties control o" & _
    "n the general screen.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowDOD_General")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Flag to indicate whether or not to show the Date Of Death column in the parties control o" & _
    "n the general screen.")> Public Overridable Property ShowDOD_General() As Boolean
        Get
            Return _ShowDOD_General
        End Get
        Set(ByVal Value As Boolean)
            ' The three Show..._General flags are separate fields with separate events. A handler
            ' attached to one of them is not told when the others change.
            If _ShowDOD_General <> Value Then
                ValueChanged("ShowDOD_General", _ShowDOD_General, Value)
                _ShowDOD_General = Value
                If Not _bSuppressDirty Then RaiseEvent ShowDOD_GeneralChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to show the Gender column in the parties control on the general screen.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to show the Gender column in the parties control on" & _
    " the general screen.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowGender_General")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Flag to indicate whether or not to show the Gender column in the parties control on" & _
    " the general screen.")> Public Overridable Property ShowGender_General() As Boolean
        Get
            Return _ShowGender_General
        End Get
        Set(ByVal Value As Boolean)
            ' The column attribute names no default expression here, unlike the ((0)) columns, but
            ' the in-memory field starts False either way.
            If _ShowGender_General <> Value Then
                ValueChanged("ShowGender_General", _ShowGender_General, Value)
                _ShowGender_General = Value
                If Not _bSuppressDirty Then RaiseEvent ShowGender_GeneralChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to show the Date Of Birth column in the parties control on the general screen.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to show the Date Of Birth column in the parties cont" & _
    "rol on the general screen.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowDOB_General")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Flag to indicate whether or not to show the Date Of Birth column in the parties cont" & _
    "rol on the general screen.")> Public Overridable Property ShowDOB_General() As Boolean
        Get
            Return _ShowDOB_General
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning True twice in a row raises ShowDOB_GeneralChanged only on the first
            ' assignment, because the second one finds the field already True.
            If _ShowDOB_General <> Value Then
                ValueChanged("ShowDOB_General", _ShowDOB_General, Value)
                _ShowDOB_General = Value
                If Not _bSuppressDirty Then RaiseEvent ShowDOB_GeneralChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Party ID that created this record")> Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' This class never fills in the creating user on its own; the value changes only when
            ' it is assigned. Zero is the starting value and is stored like any other ID.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("The date/time this record was created.")> Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison is exact to the tick, so a value that differs only by milliseconds
            ' counts as a change. On a new object the field holds Date.MinValue, so assigning any
            ' other date is reported to ValueChanged with Date.MinValue as the old value.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Nothing in this class updates ModifyByUserID or ModifyDate when other properties
            ' change. Both move only when assigned directly.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>Date</value>
    ''' <returns>Date</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Assigning a DateTime equal to the stored one, such as a value read from this same
            ' property, is a no-op and raises nothing.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Determines whether or not party records of this type can be sealed
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not party records of this type can be sealed", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowPartySeal")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Determines whether or not party records of this type can be sealed")> Public Overridable Property AllowPartySeal() As Boolean
        Get
            Return _AllowPartySeal
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is only stored and announced here. Sealing existing party records is not
            ' triggered by changing it.
            If _AllowPartySeal <> Value Then
                ValueChanged("AllowPartySeal", _AllowPartySeal, Value)
                _AllowPartySeal = Value
                If Not _bSuppressDirty Then RaiseEvent AllowPartySealChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Determines whether or not party records of this type can be expunged
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether or not party records of this type can be expunged", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowPartyExpunge")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Determines whether or not party records of this type can be expunged")> Public Overridable Property AllowPartyExpunge() As Boolean
        Get
            Return _AllowPartyExpunge
        End Get
        Set(ByVal Value As Boolean)
            ' Independent of AllowPartySeal; neither setter requires or changes the other flag.
            If _AllowPartyExpunge <> Value Then
                ValueChanged("AllowPartyExpunge", _AllowPartyExpunge, Value)
                _AllowPartyExpunge = Value
                If Not _bSuppressDirty Then RaiseEvent AllowPartyExpungeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if Benchmark should allow for showing party history for selected party on the case.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if Benchmark should allow for showing party history for selected party on the" & _
    " case.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowPartyHistory")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if Benchmark should allow for showing party history for selected party on the" & _
    " case.")> Public Overridable Property AllowPartyHistory() As Boolean
        Get
            Return _AllowPartyHistory
        End Get
        Set(ByVal Value As Boolean)
            ' A change is reported as ("AllowPartyHistory", old, new) before the field is written,
            ' then followed by AllowPartyHistoryChanged unless _bSuppressDirty is set.
            If _AllowPartyHistory <> Value Then
                ValueChanged("AllowPartyHistory", _AllowPartyHistory, Value)
                _AllowPartyHistory = Value
                If Not _bSuppressDirty Then RaiseEvent AllowPartyHistoryChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the case party type can be selected as the victim on restitution.  By default, VICT and AGCY types of case parties will always be available.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the case party type can be selected as the victim on restitution.  By d" & _
    "efault, VICT and AGCY types of case parties will always be available.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowRestitution")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if the case party type can be selected as the victim on restitution.  By d" & _
    "efault, VICT and AGCY types of case parties will always be available.")> Public Overridable Property AllowRestitution() As Boolean
        Get
            Return _AllowRestitution
        End Get
        Set(ByVal Value As Boolean)
            ' The setter does not look at CasePartyType. It accepts False for every row, and no
            ' party code makes it refuse or override the flag.
            If _AllowRestitution <> Value Then
                ValueChanged("AllowRestitution", _AllowRestitution, Value)
                _AllowRestitution = Value
                If Not _bSuppressDirty Then RaiseEvent AllowRestitutionChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Allow confidential parties of this type
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Allow confidential parties of this type", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowConfidentialParty")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Allow confidential parties of this type")> Public Overridable Property AllowConfidentialParty() As Boolean
        Get
            Return _AllowConfidentialParty
        End Get
        Set(ByVal Value As Boolean)
            ' Only the flag is stored; no party data is hidden or altered here when it changes.
            If _AllowConfidentialParty <> Value Then
                ValueChanged("AllowConfidentialParty", _AllowConfidentialParty, Value)
                _AllowConfidentialParty = Value
                If Not _bSuppressDirty Then RaiseEvent AllowConfidentialPartyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if an active process alert should be be displayed for the case party type.  The defendant on cases with charges will always be included in an alert independent of the setting of this field.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if an active process alert should be be displayed for the case party type." & _
    "  The defendant on cases with charges will always be included in an alert independen" & _
    "t of the setting of this field.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ShowActiveProcessAlert")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if an active process alert should be be displayed for the case party type." & _
    "  The defendant on cases with charges will always be included in an alert independen" & _
    "t of the setting of this field.")> Public Overridable Property ShowActiveProcessAlert() As Boolean
        Get
            Return _ShowActiveProcessAlert
        End Get
        Set(ByVal Value As Boolean)
            ' The setter does not read SpecialUseCode, CasePartyType or anything about charges. It
            ' stores the flag exactly as given for any row.
            If _ShowActiveProcessAlert <> Value Then
                ValueChanged("ShowActiveProcessAlert", _ShowActiveProcessAlert, Value)
                _ShowActiveProcessAlert = Value
                If Not _bSuppressDirty Then RaiseEvent ShowActiveProcessAlertChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if additional case party attributes should be available for the case party type.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if additional case party attributes should be available for the case party" & _
    " type.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowCasePartyAttributes")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicates if additional case party attributes should be available for the case party" & _
    " type.")> Public Overridable Property ShowCasePartyAttributes() As Boolean
        Get
            Return _ShowCasePartyAttributes
        End Get
        Set(ByVal Value As Boolean)
            ' Turning this flag off does not remove any attribute data; the setter touches only
            ' this field.
            If _ShowCasePartyAttributes <> Value Then
                ValueChanged("ShowCasePartyAttributes", _ShowCasePartyAttributes, Value)
                _ShowCasePartyAttributes = Value
                If Not _bSuppressDirty Then RaiseEvent ShowCasePartyAttributesChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not a Party with aPrimaryPartyType can be added asthis CasePartyType
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not a Party with aPrimaryPartyType can be added asthis" & _
    " CasePartyType", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowPrimaryPartyType")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Flag to indicate whether or not a Party with aPrimaryPartyType can be added asthis" & _
    " CasePartyType")> Public Overridable Property AllowPrimaryPartyType() As Boolean
        Get
            Return _AllowPrimaryPartyType
        End Get
        Set(ByVal Value As Boolean)
            ' Stored as given, with no comparison against other party types in the collection.
            If _AllowPrimaryPartyType <> Value Then
                ValueChanged("AllowPrimaryPartyType", _AllowPrimaryPartyType, Value)
                _AllowPrimaryPartyType = Value
                If Not _bSuppressDirty Then RaiseEvent AllowPrimaryPartyTypeChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not the casepartytype is active.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the casepartytype is active.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Flag to indicate whether or not the casepartytype is active.")> Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' Deactivating is only this flag flip: the row stays in its collection and no other
            ' field changes. Because the field starts False, a new object's first assignment of
            ' True is reported as a change from False.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicate whether case parties of this type can have party record associations changed. 
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicate whether case parties of this type can have party record associations changed. ", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowChangeParty")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Indicate whether case parties of this type can have party record associations changed. ")> Public Overridable Property AllowChangeParty() As Boolean
        Get
            Return _AllowChangeParty
        End Get
        Set(ByVal Value As Boolean)
            ' Only the flag is stored; no existing party associations are changed by this setter.
            If _AllowChangeParty <> Value Then
                ValueChanged("AllowChangeParty", _AllowChangeParty, Value)
                _AllowChangeParty = Value
                If Not _bSuppressDirty Then RaiseEvent AllowChangePartyChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit specifying if case parties of this type should automatically be included in the erecord.
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowERecord")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Bit specifying if case parties of this type should automatically be included in the erecord.")> Public Overridable Property AllowERecord() As Boolean
        Get
            Return _AllowERecord
        End Get
        Set(ByVal Value As Boolean)
            ' Like the other flags, a change passes through ValueChanged first, and
            ' AllowERecordChanged fires only while _bSuppressDirty is False.
            If _AllowERecord <> Value Then
                ValueChanged("AllowERecord", _AllowERecord, Value)
                _AllowERecord = Value
                If Not _bSuppressDirty Then RaiseEvent AllowERecordChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Specifies if a case party type may be deactivated from the group section of the Parties tab
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowDeactivate")> <ComponentModel.Category("Database Fields")> <ComponentModel.Description("Specifies if a case party type may be deactivated from the group section of the Parties tab")> _
    Public Overridable Property AllowDeactivate() As Boolean
        Get
            Return _AllowDeactivate
        End Get
        Set(ByVal Value As Boolean)
            ' Separate from Active: setting AllowDeactivate leaves Active untouched. The Active
            ' setter does not consult this flag, so Active can be set False whether or not
            ' AllowDeactivate is True.
            If _AllowDeactivate <> Value Then
                ValueChanged("AllowDeactivate", _AllowDeactivate, Value)
                _AllowDeactivate = Value
                If Not _bSuppressDirty Then RaiseEvent AllowDeactivateChanged(Me, System.EventArgs.Empty)

            End If
        End Set
    End Property

#Region " Clean-up Code "
    ''' <summary>
    ''' Lets the base class run its own Dispose with the same disposing flag first, then drops the
    ''' private cGlobal reference. From then on GlobalClass returns CourtDataLayer.GlobalsShared
    ''' instead of the cGlobal this row was given.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
