' Holds the per-court-type case defaults, judge-assignment settings, account links, e-recording
' settings and behaviour flags as database-mapped properties of cBaseCourtType, each backed by an
' underscore-prefixed field of the same name. Every setter follows the same path: it ignores an
' assignment equal to the current value, checks length where the column is varchar(50), reports
' the old and new values through ValueChanged, stores the new value, and then raises that
' property's own Changed event unless _bSuppressDirty is set. The DBColumn attribute on each
' property records its column name, database type, size and column default. The Category and
' Description attributes repeat the text for display. System.Reflection is imported only for
' MethodBase, which the string setters use to name themselves in length errors.
Imports System.Reflection

Partial Public MustInherit Class cBaseCourtType 
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Table Field Properties"

    ''' <summary>
    ''' Default plaintiff PartyID to use when creating a new case.  0 = No Default. (mapped from: DefaultPlaintiffPartyID)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default plaintiff PartyID to use when creating a new case.  0 = No Default.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultPlaintiffPartyID")> _
    <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Default plaintiff PartyID to use when creating a new case.  0 = No Default.")> _
    Public Overridable Property DefaultPlaintiffPartyID As Integer
        Get
            ' The getter returns the field as stored, with no fallback or lookup. A value of 0,
            ' which is the column default, therefore comes back as 0, and callers must read it as
            ' the no-default case themselves.
            Return _DefaultPlaintiffPartyID
        End Get
        Set(ByVal Value As Integer)
            ' The equality guard makes a repeated assignment a no-op. Setting 42 twice calls
            ' ValueChanged and raises the event only the first time, so code that rewrites
            ' unchanged values does not register a change.
            If _DefaultPlaintiffPartyID <> Value Then
                ' ValueChanged runs before the field is overwritten, which is the last point where
                ' the old value is still available. Swapping this line with the next would report
                ' the new value as both old and new, for example (42, 42) instead of (0, 42).
                ValueChanged("DefaultPlaintiffPartyID", _DefaultPlaintiffPartyID, Value)
                _DefaultPlaintiffPartyID = Value
                ' Only the event depends on _bSuppressDirty. ValueChanged and the assignment above
                ' still run while it is set, so suppression silences listeners without skipping
                ' the change report. The event fires after the field is stored, so a handler that
                ' reads DefaultPlaintiffPartyID sees the new value.
                If Not _bSuppressDirty Then RaiseEvent DefaultPlaintiffPartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default JurisdictionID from tblJurisdiction to use when creating new cases of this type. (mapped from: DefaultJurisdictionID)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default JurisdictionID from tblJurisdiction to use when creating new cases of this type.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultJurisdictionID")> _
    <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Default JurisdictionID from tblJurisdiction to use when creating new cases of this type.")> _
    Public Overridable Property DefaultJurisdictionID As Integer
        Get
            Return _DefaultJurisdictionID
        End Get
        Set(ByVal Value As Integer)
            ' There is no check that the ID exists in tblJurisdiction or is positive. Any Int32,
            ' negatives included, goes straight to the field; ((0)) is only the database-side
            ' column default.
            If _DefaultJurisdictionID <> Value Then
                ValueChanged("DefaultJurisdictionID", _DefaultJurisdictionID, Value)
                _DefaultJurisdictionID = Value
                ' Each property raises its own event, so a listener on
                ' DefaultJurisdictionIDChanged hears nothing about the other defaults. The sender
                ' is Me and the arguments are EventArgs.Empty, so a handler must read the property
                ' to learn the new value.
                If Not _bSuppressDirty Then RaiseEvent DefaultJurisdictionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Default AgencyID to use on case during case initiation. (mapped from: DefaultAgencyID)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Default AgencyID to use on case during case initiation.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefaultAgencyID")> _
      <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Default AgencyID to use on case during case initiation.")> _
    Public Overridable Property DefaultAgencyID As Integer
        Get
            Return _DefaultAgencyID
        End Get
        Set(ByVal Value As Integer)
            ' Integer <> is an exact comparison, so a change from 5 back to 0 passes the guard
            ' too. Clearing the default agency is reported and raised like any other change.
            If _DefaultAgencyID <> Value Then
                ValueChanged("DefaultAgencyID", _DefaultAgencyID, Value)
                _DefaultAgencyID = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultAgencyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the agency entered during case creation should be the plaintiff on the case. (mapped from: UseAgencyAsPlaintiff)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the agency entered during case creation should be the plaintiff on the case.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseAgencyAsPlaintiff")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if the agency entered during case creation should be the plaintiff on the case.")> _
    Public Overridable Property UseAgencyAsPlaintiff As Boolean
        Get
            Return _UseAgencyAsPlaintiff
        End Get
        Set(ByVal Value As Boolean)
            ' For a Boolean the guard passes only when the flag flips, so every reported change is
            ' a toggle. Assigning True over True does nothing, while True over False reports
            ' (False, True).
            If _UseAgencyAsPlaintiff <> Value Then
                ValueChanged("UseAgencyAsPlaintiff", _UseAgencyAsPlaintiff, Value)
                _UseAgencyAsPlaintiff = Value
                If Not _bSuppressDirty Then RaiseEvent UseAgencyAsPlaintiffChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Determines how the judge is assigned:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Auto Assign,3 - Even/Odd CaseSequence Number, 4 - Alpha Assignment of judge based on Plaintiff Last Name,5 - Alpha Assignment of judge based on Defendant Last Name,6 - Assign By Unified Family Case Structure (mapped from: AssignJudgeMethod)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Determines how the judge is assigned:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Auto Assign," & _
"3 - Even/Odd CaseSequence Number, 4 - Alpha Assignment of judge based on Plaintiff Last Name," & _
"5 - Alpha Assignment of judge based on Defendant Last Name,6 - Assign By Unified Family Case Structure", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="AssignJudgeMethod")> _
      <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Determines how the judge is assigned:  0 - Manual, 1 - Based on First Scheduled Event, 2 - Auto Assign," & _
"3 - Even/Odd CaseSequence Number, 4 - Alpha Assignment of judge based on Plaintiff Last Name," & _
"5 - Alpha Assignment of judge based on Defendant Last Name,6 - Assign By Unified Family Case Structure")> _
    Public Overridable Property AssignJudgeMethod As Short
        Get
            ' The value is returned as a Short to match the smallint column, whose MaxLength of 2
            ' is its size in bytes. Callers get the raw stored number to compare against the codes
            ' in the description.
            Return _AssignJudgeMethod
        End Get
        Set(ByVal Value As Short)
            ' The setter accepts any Short, not only the codes 0 through 6 listed in the
            ' description. Assigning 9 stores 9 and raises the event, so the setter alone does not
            ' keep the value within those codes.
            If _AssignJudgeMethod <> Value Then
                ' Old and new values are passed as Short. Moving from manual to auto assign, for
                ' example, reports ValueChanged("AssignJudgeMethod", 0, 2).
                ValueChanged("AssignJudgeMethod", _AssignJudgeMethod, Value)
                _AssignJudgeMethod = Value
                If Not _bSuppressDirty Then RaiseEvent AssignJudgeMethodChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if case should be assigned to the same judge as other open cases in the same court type. (mapped from: UseOpenCaseJudge)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if case should be assigned to the same judge as other open cases in the same court type.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseOpenCaseJudge")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if case should be assigned to the same judge as other open cases in the same court type.")> _
    Public Overridable Property UseOpenCaseJudge As Boolean
        Get
            Return _UseOpenCaseJudge
        End Get
        Set(ByVal Value As Boolean)
            ' The column is a bit with default ((0)), which corresponds to False on the Boolean
            ' property. The setter otherwise behaves like the other flags.
            If _UseOpenCaseJudge <> Value Then
                ValueChanged("UseOpenCaseJudge", _UseOpenCaseJudge, Value)
                _UseOpenCaseJudge = Value
                If Not _bSuppressDirty Then RaiseEvent UseOpenCaseJudgeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Group to use for auto-assigning plaintiff attorney (mapped from: AutoAssignPlaintiffAttorneyGroup)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Group to use for auto-assigning plaintiff attorney", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AutoAssignPlaintiffAttorneyGroup")> _
  <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Group to use for auto-assigning plaintiff attorney")> _
    Public Overridable Property AutoAssignPlaintiffAttorneyGroup As String
        Get
            Return _AutoAssignPlaintiffAttorneyGroup
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string <> treats Nothing and "" as equal, so assigning Nothing over an
            ' empty value is ignored before the length check is reached. The comparison uses the
            ' untrimmed input: assigning "Group A " over a stored "Group A" counts as a change,
            ' even though the stored text ends up the same.
            If _AutoAssignPlaintiffAttorneyGroup <> Value Then
                ' The limit of 50 mirrors MaxLength:=50 and the varchar(50) column. It is checked
                ' on the untrimmed input, so 48 characters of text plus 3 trailing spaces (51) is
                ' rejected, even though the trimmed result would fit.
                If Value.Length > 50 Then
                    ' The throw comes before ValueChanged and the assignment, so a rejected value
                    ' leaves the field unchanged and listeners uninformed. Inside a property
                    ' setter, MethodBase.GetCurrentMethod.Name yields the accessor's name, here
                    ' "set_AutoAssignPlaintiffAttorneyGroup".
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ' ValueChanged receives the value exactly as passed, while the field gets the
                ' trimmed copy. For " East ", the report shows " East " but the getter afterwards
                ' returns "East".
                ValueChanged("AutoAssignPlaintiffAttorneyGroup", _AutoAssignPlaintiffAttorneyGroup, Value)
                ' Trim removes leading and trailing white space, so stored text never starts or
                ' ends with spaces. An input made only of spaces is stored as "".
                _AutoAssignPlaintiffAttorneyGroup = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AutoAssignPlaintiffAttorneyGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Group to use for auto-assigning defendant attorney (mapped from: AutoAssignDefendantAttorneyGroup)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Group to use for auto-assigning defendant attorney", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AutoAssignDefendantAttorneyGroup")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Group to use for auto-assigning defendant attorney")> _
    Public Overridable Property AutoAssignDefendantAttorneyGroup As String
        Get
            ' After any assignment this returns the trimmed text the setter saved, not the string
            ' the caller passed in.
            Return _AutoAssignDefendantAttorneyGroup
        End Get
        Set(ByVal Value As String)
            If _AutoAssignDefendantAttorneyGroup <> Value Then
                If Value.Length > 50 Then
                    ' The table name in the exception comes from Me.GetTableName on this instance.
                    ' The method name is "set_AutoAssignDefendantAttorneyGroup", so the error
                    ' identifies both table and property.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("AutoAssignDefendantAttorneyGroup", _AutoAssignDefendantAttorneyGroup, Value)
                ' Because stored text is trimmed but the guard compares untrimmed input, the next
                ' assignment of the same padded string passes the guard again. The event fires
                ' each time, although the field keeps the same trimmed value.
                _AutoAssignDefendantAttorneyGroup = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent AutoAssignDefendantAttorneyGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Argb color value to control MDI tab color for case types. (mapped from: TabColorArgb)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Argb color value to control MDI tab color for case types.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TabColorArgb")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Argb color value to control MDI tab color for case types.")> _
    Public Overridable Property TabColorArgb As Integer
        Get
            ' An Int32 ARGB value keeps alpha in its top byte, so every fully opaque colour (alpha
            ' 255) is negative. Opaque red, &HFFFF0000, is stored as -65536, and the column
            ' default 0 is fully transparent black.
            Return _TabColorArgb
        End Get
        Set(ByVal Value As Integer)
            ' Colours that differ only in alpha are different integers and count as a change.
            ' Examples are -65536 (opaque red) and 16711680 (&H00FF0000, transparent red).
            If _TabColorArgb <> Value Then
                ValueChanged("TabColorArgb", _TabColorArgb, Value)
                _TabColorArgb = Value
                If Not _bSuppressDirty Then RaiseEvent TabColorArgbChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Associated Check Account from tblCheckAccount to use for Restitution for this Court Type (mapped from: RestitutionCheckAccountID)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Associated Check Account from tblCheckAccount to use for Restitution for this Court Type", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RestitutionCheckAccountID")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Associated Check Account from tblCheckAccount to use for Restitution for this Court Type")> _
    Public Overridable Property RestitutionCheckAccountID As Integer
        Get
            Return _RestitutionCheckAccountID
        End Get
        Set(ByVal Value As Integer)
            ' The restitution and registry account IDs are separate fields with separate events.
            ' Setting one never touches the other, and nothing here stops both from holding the
            ' same check account ID.
            If _RestitutionCheckAccountID <> Value Then
                ValueChanged("RestitutionCheckAccountID", _RestitutionCheckAccountID, Value)
                _RestitutionCheckAccountID = Value
                If Not _bSuppressDirty Then RaiseEvent RestitutionCheckAccountIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Associated Check Account from tblCheckAccount to use for Registry for this Court Type (mapped from: RegistryCheckAccountID)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Associated Check Account from tblCheckAccount to use for Registry for this Court Type", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RegistryCheckAccountID")> _
  <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Associated Check Account from tblCheckAccount to use for Registry for this Court Type")> _
    Public Overridable Property RegistryCheckAccountID As Integer
        Get
            Return _RegistryCheckAccountID
        End Get
        Set(ByVal Value As Integer)
            ' As with the other ID columns, no lookup against tblCheckAccount happens in the
            ' setter. The value is stored as given once it differs from the current one.
            If _RegistryCheckAccountID <> Value Then
                ValueChanged("RegistryCheckAccountID", _RegistryCheckAccountID, Value)
                _RegistryCheckAccountID = Value
                If Not _bSuppressDirty Then RaiseEvent RegistryCheckAccountIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Electronic Recording User name associated with this court type (mapped from: eRecordUsername)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Electronic Recording User name associated with this court type", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="eRecordUsername")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Electronic Recording User name associated with this court type")> _
    Public Overridable Property eRecordUsername As String
        Get
            Return _eRecordUsername
        End Get
        Set(ByVal Value As String)
            If _eRecordUsername <> Value Then
                ' A 60-character name throws before anything changes. A 50-character name with one
                ' trailing space is also rejected, because it measures 51 before trimming.
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("eRecordUsername", _eRecordUsername, Value)
                ' The stored username is trimmed, so surrounding spaces typed with it are dropped:
                ' " clerk1 " is kept as "clerk1".
                _eRecordUsername = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent eRecordUsernameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Electronic Recording Password Associated with this court type (mapped from: eRecordPassword)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Electronic Recording Password Associated with this court type", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="eRecordPassword")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Electronic Recording Password Associated with this court type")> _
    Public Overridable Property eRecordPassword As String
        Get
            Return _eRecordPassword
        End Get
        Set(ByVal Value As String)
            If _eRecordPassword <> Value Then
                If Value.Length > 50 Then
                    ' The same 50-character limit and untrimmed length check apply to the password
                    ' as to the username. The exception names "set_eRecordPassword" as the method.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("eRecordPassword", _eRecordPassword, Value)
                ' Trimming applies to the password as well, so leading or trailing spaces are not
                ' kept: " pw " is stored as "pw".
                _eRecordPassword = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent eRecordPasswordChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if documents are allowed to be recorded with a single party.  If True then a document can be recorded with only 1 party, if False then the e-record must contain both a plaintiff and a defendant (filing party and responding party). (mapped from: eRecordAllowSingleParty)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if documents are allowed to be recorded with a single party.  If True then a docu" & _
"ment can be recorded with only 1 party, if False then the e-record must contain bo" & _
"th a plaintiff and a defendant (filing party and responding party).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="eRecordAllowSingleParty")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if documents are allowed to be recorded with a single party.  If True then a document can be recorde" & _
"d with only 1 party, if False then the e-record must contain both a plaintiff and" & _
" a defendant (filing party and responding party).")> _
    Public Overridable Property eRecordAllowSingleParty As Boolean
        Get
            ' The multi-line Description strings in the attributes are constants joined with &, so
            ' each attribute holds one continuous sentence. The attribute and the XML summary
            ' carry the same text.
            Return _eRecordAllowSingleParty
        End Get
        Set(ByVal Value As Boolean)
            ' This flag changes only through this setter, in the toggle-only way of the other
            ' Boolean properties.
            If _eRecordAllowSingleParty <> Value Then
                ValueChanged("eRecordAllowSingleParty", _eRecordAllowSingleParty, Value)
                _eRecordAllowSingleParty = Value
                If Not _bSuppressDirty Then RaiseEvent eRecordAllowSinglePartyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If true, will allow Codefendant Style Cases to be created for this court type (mapped from: AllowCodefendants)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true, will allow Codefendant Style Cases to be created for this court type", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowCodefendants")> _
    <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("If true, will allow Codefendant Style Cases to be created for this court type")> _
    Public Overridable Property AllowCodefendants As Boolean
        Get
            Return _AllowCodefendants
        End Get
        Set(ByVal Value As Boolean)
            ' AllowCodefendants has its own field and event and touches no other setting when it
            ' changes.
            If _AllowCodefendants <> Value Then
                ValueChanged("AllowCodefendants", _AllowCodefendants, Value)
                _AllowCodefendants = Value
                If Not _bSuppressDirty Then RaiseEvent AllowCodefendantsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If true, will check to see if the case is a Juvenile based on Case open/filed date vs Date of Birth of the Defendant, if  it is it will be hidden on CourtCaseWeb. (mapped from: ConsiderJuvenile)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true, will check to see if the case is a Juvenile based on Case open/filed date vs" & _
" Date of Birth of the Defendant, if  it is it will be hidden on CourtCaseWeb.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="ConsiderJuvenile")> _
      <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("If true, will check to see if the case is a Juvenile based on Case open/filed date vs Date of Birth of the D" & _
"efendant, if  it is it will be hidden on CourtCaseWeb.")> _
    Public Overridable Property ConsiderJuvenile As Boolean
        Get
            ' Unlike most flags in this class, the column default here is ((1)), so on the
            ' database side the flag starts as True.
            Return _ConsiderJuvenile
        End Get
        Set(ByVal Value As Boolean)
            If _ConsiderJuvenile <> Value Then
                ValueChanged("ConsiderJuvenile", _ConsiderJuvenile, Value)
                _ConsiderJuvenile = Value
                If Not _bSuppressDirty Then RaiseEvent ConsiderJuvenileChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' If true, will check to see if the case is a Juvenile based on Case open/filed date vs Date of Birth of the Defendant, if  it is it will blink Juvenile on the Windows Application. (mapped from: ConsiderJuvenileWindows)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true, will check to see if the case is a Juvenile based on Case open/filed date vs" & _
" Date of Birth of the Defendant, if  it is it will blink Juvenile on the Windows A" & _
"pplication.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ConsiderJuvenileWindows")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("If true, will check to see if the case is a Juvenile based on Case open/filed date vs Date of Birth of the D" & _
"efendant, if  it is it will blink Juvenile on the Windows Application.")> _
    Public Overridable Property ConsiderJuvenileWindows As Boolean
        Get
            Return _ConsiderJuvenileWindows
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is independent of ConsiderJuvenile. Each has its own field and Changed
            ' event, so setting one leaves the other as it was.
            If _ConsiderJuvenileWindows <> Value Then
                ValueChanged("ConsiderJuvenileWindows", _ConsiderJuvenileWindows, Value)
                _ConsiderJuvenileWindows = Value
                If Not _bSuppressDirty Then RaiseEvent ConsiderJuvenileWindowsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the statute fields should be filtered by the court type. (mapped from: FilterStatutes)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the statute fields should be filtered by the court type.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FilterStatutes")> _
      <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if the statute fields should be filtered by the court type.")> _
    Public Overridable Property FilterStatutes As Boolean
        Get
            Return _FilterStatutes
        End Get
        Set(ByVal Value As Boolean)
            ' FilterStatutes and WarningCourtTypeStatute are separate flags. The setters allow any
            ' combination of the two, including both True.
            If _FilterStatutes <> Value Then
                ValueChanged("FilterStatutes", _FilterStatutes, Value)
                _FilterStatutes = Value
                If Not _bSuppressDirty Then RaiseEvent FilterStatutesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if a warning should be given if statute for another court type is selected. (mapped from: WarningCourtTypeStatute)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if a warning should be given if statute for another court type is selected.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WarningCourtTypeStatute")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if a warning should be given if statute for another court type is selected.")> _
    Public Overridable Property WarningCourtTypeStatute As Boolean
        Get
            Return _WarningCourtTypeStatute
        End Get
        Set(ByVal Value As Boolean)
            ' A change here raises only WarningCourtTypeStatuteChanged. Listeners interested in
            ' both statute flags must subscribe to both events.
            If _WarningCourtTypeStatute <> Value Then
                ValueChanged("WarningCourtTypeStatute", _WarningCourtTypeStatute, Value)
                _WarningCourtTypeStatute = Value
                If Not _bSuppressDirty Then RaiseEvent WarningCourtTypeStatuteChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if fees can be paid for this court type prior to the case being disposed. (mapped from: AllowPaymentsPriorToDisposition)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if fees can be paid for this court type prior to the case being disposed.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowPaymentsPriorToDisposition")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if fees can be paid for this court type prior to the case being disposed.")> _
    Public Overridable Property AllowPaymentsPriorToDisposition As Boolean
        Get
            Return _AllowPaymentsPriorToDisposition
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored and reported like the other Boolean settings; the setter itself
            ' checks nothing about a case's disposition.
            If _AllowPaymentsPriorToDisposition <> Value Then
                ValueChanged("AllowPaymentsPriorToDisposition", _AllowPaymentsPriorToDisposition, Value)
                _AllowPaymentsPriorToDisposition = Value
                If Not _bSuppressDirty Then RaiseEvent AllowPaymentsPriorToDispositionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' True/False flag to allow changes to cases that have been consolidated. (mapped from: AllowEditForConsolidatedCase)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="True/False flag to allow changes to cases that have been consolidated.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="AllowEditForConsolidatedCase")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("True/False flag to allow changes to cases that have been consolidated.")> _
    Public Overridable Property AllowEditForConsolidatedCase As Boolean
        Get
            ' The column default is ((1)) here as well, one of only two flags in this class whose
            ' database default is True.
            Return _AllowEditForConsolidatedCase
        End Get
        Set(ByVal Value As Boolean)
            If _AllowEditForConsolidatedCase <> Value Then
                ValueChanged("AllowEditForConsolidatedCase", _AllowEditForConsolidatedCase, Value)
                _AllowEditForConsolidatedCase = Value
                If Not _bSuppressDirty Then RaiseEvent AllowEditForConsolidatedCaseChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' To allow a group of docket codes for court type(s). (mapped from: DocketCodeGroup)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="To allow a group of docket codes for court type(s).", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketCodeGroup")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("To allow a group of docket codes for court type(s).")> _
    Public Overridable Property DocketCodeGroup As String
        Get
            Return _DocketCodeGroup
        End Get
        Set(ByVal Value As String)
            ' The guard, the untrimmed 50-character check and the trimmed store work the same as
            ' for the other varchar(50) properties.
            If _DocketCodeGroup <> Value Then
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("DocketCodeGroup", _DocketCodeGroup, Value)
                ' The group text is stored trimmed but otherwise unchanged, so its letter case is
                ' kept as entered.
                _DocketCodeGroup = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DocketCodeGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Go to Cashier Screen after case is created (mapped from: AutoCashierCase)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Go to Cashier Screen after case is created", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoCashierCase")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Go to Cashier Screen after case is created")> _
    Public Overridable Property AutoCashierCase As Boolean
        Get
            Return _AutoCashierCase
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this flag only records the choice and raises AutoCashierCaseChanged; nothing
            ' in the setter navigates anywhere.
            If _AutoCashierCase <> Value Then
                ValueChanged("AutoCashierCase", _AutoCashierCase, Value)
                _AutoCashierCase = Value
                If Not _bSuppressDirty Then RaiseEvent AutoCashierCaseChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Indicates if the SchoolElection option should be available on the general screen. (mapped from: AllowSchoolElection)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the SchoolElection option should be available on the general screen.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AllowSchoolElection")> _
    <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Indicates if the SchoolElection option should be available on the general screen.")> _
    Public Overridable Property AllowSchoolElection As Boolean
        Get
            Return _AllowSchoolElection
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is stored like the other bit columns, with ((0)) as the column default.
            If _AllowSchoolElection <> Value Then
                ValueChanged("AllowSchoolElection", _AllowSchoolElection, Value)
                _AllowSchoolElection = Value
                If Not _bSuppressDirty Then RaiseEvent AllowSchoolElectionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Category to be used for reporting purposes (i.e. CIVIL, CRIMINAL, PROBATE). (mapped from: Category)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Category to be used for reporting purposes (i.e. CIVIL, CRIMINAL, PROBATE).", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Category")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Category to be used for reporting purposes (i.e. CIVIL, CRIMINAL, PROBATE).")> _
    Public Overridable Property Category As String
        Get
            Return _Category
        End Get
        Set(ByVal Value As String)
            ' The property shares its name with the System.ComponentModel.Category attribute
            ' placed on it. That attribute's "Database Fields" only groups properties in a
            ' property grid, while this property holds the reporting category text itself.
            If _Category <> Value Then
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("Category", _Category, Value)
                _Category = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CategoryChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CCIS Export Type.  Valid values:  CV (Civil), OB (Criminal), &amp; TR (Civil Traffic) (mapped from: CCISExportType)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CCIS Export Type.  Valid values:  CV (Civil), OB (Criminal), & TR (Civil Traffic)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCISExportType")> _
      <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("CCIS Export Type.  Valid values:  CV (Civil), OB (Criminal), & TR (Civil Traffic)")> _
    Public Overridable Property CCISExportType As String
        Get
            Return _CCISExportType
        End Get
        Set(ByVal Value As String)
            ' The setter does not restrict the value to CV, OB or TR. Any string of up to 50
            ' characters before trimming is accepted.
            If _CCISExportType <> Value Then
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("CCISExportType", _CCISExportType, Value)
                ' Trim leaves letter case alone, so "cv " is stored as "cv", not upper-cased to
                ' match the listed codes.
                _CCISExportType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CCISExportTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Application System ID to use for CCIS export:  OB = Criminal, CV = Civil, TR = Traffic, PR = Probate (mapped from: CCISApplicationType)
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Application System ID to use for CCIS export:  OB = Criminal, CV = Civil, TR = Traff" & _
"ic, PR = Probate", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CCISApplicationType")> _
     <System.ComponentModel.Category("Database Fields")> _
     <System.ComponentModel.Description("Application System ID to use for CCIS export:  OB = Criminal, CV = Civil, TR = Traffic, PR = Probate")> _
    Public Overridable Property CCISApplicationType As String
        Get
            Return _CCISApplicationType
        End Get
        Set(ByVal Value As String)
            ' As with CCISExportType, any string within the length limit is accepted, not only OB,
            ' CV, TR or PR.
            If _CCISApplicationType <> Value Then
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
               End If
                ValueChanged("CCISApplicationType", _CCISApplicationType, Value)
                ' The trimmed code is stored, and CCISApplicationTypeChanged is raised afterwards
                ' unless suppression is on, so a handler reads the final trimmed value.
                _CCISApplicationType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CCISApplicationTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

End Class
