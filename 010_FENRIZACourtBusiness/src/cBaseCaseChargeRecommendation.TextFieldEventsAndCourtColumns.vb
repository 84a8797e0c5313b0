' Holds the column-backed properties of a charge recommendation record, plus change events for
' TextField11 through TextField25. Every setter follows the same path: an equal value is ignored,
' strings are checked, ValueChanged receives the old and new value, the field is stored, and the
' property's change event is raised unless _bSuppressDirty is True. For strings, Nothing becomes
' an empty string, the length limit is checked on the untrimmed text, and only the stored copy is
' trimmed. Changing the primary key also drops the cached _FKT_CaseChargeProbationConditions
' reference. Each property's DBColumn attribute records its column name, DbType, native SQL type,
' maximum length and default text.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System
Imports ElvaRo
Imports System.Data
Imports PTGCSLib
Imports System.Reflection
Imports System.ComponentModel

Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZABaseClassItem

#Region " Field Change Events "
    ''' <summary>
    ''' The TextField11 to TextField25 events all carry a Description and the "Field Change Events"
    ''' Category, so a PropertyGrid lists them together under that heading. They use plain
    ''' EventHandler signatures, the same as the column change events raised below.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""TextField11"" property changes."), Category("Field Change Events")> _
    Public Event TextField11Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField12"" property changes."), Category("Field Change Events")> _
    Public Event TextField12Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField13"" property changes."), Category("Field Change Events")> _
    Public Event TextField13Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField14"" property changes."), Category("Field Change Events")> _
    Public Event TextField14Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField15"" property changes."), Category("Field Change Events")> _
    Public Event TextField15Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField16"" property changes."), Category("Field Change Events")> _
    Public Event TextField16Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField17"" property changes."), Category("Field Change Events")> _
    Public Event TextField17Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField18"" property changes."), Category("Field Change Events")> _
    Public Event TextField18Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField19"" property changes."), Category("Field Change Events")> _
    Public Event TextField19Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField20"" property changes."), Category("Field Change Events")> _
    Public Event TextField20Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField21"" property changes."), Category("Field Change Events")> _
    Public Event TextField21Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField22"" property changes."), Category("Field Change Events")> _
    Public Event TextField22Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField23"" property changes."), Category("Field Change Events")> _
    Public Event TextField23Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField24"" property changes."), Category("Field Change Events")> _
    Public Event TextField24Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""TextField25"" property changes."), Category("Field Change Events")> _
    Public Event TextField25Changed As EventHandler

#End Region

#Region " Properties "

#Region " Database fields properties "

    ''' <summary>
    ''' MaxLength 4 is the byte size of an int column, not a character limit, so this setter has no
    ''' length check.
    ''' </summary>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseChargeRecommendation.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeRecommendationID"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Primary key/identity field for tblCaseChargeRecommendation.")> Public Overridable Property CaseChargeRecommendationID() As Integer
        Get
            Return _CaseChargeRecommendationID
        End Get
        Set(value As Integer)
            ' The empty Then branch makes reassigning the current value a no-op: ValueChanged is
            ' not called and no event is raised, so loading or rebinding identical values produces
            ' no change notifications.
            If _CaseChargeRecommendationID = value Then
            Else
                ' The cached _FKT_CaseChargeProbationConditions reference is dropped only when the
                ' key actually changes, so nothing cached for the previous ID survives.
                ' Reassigning the same ID keeps the cache, because it never reaches this branch.
                _FKT_CaseChargeProbationConditions = Nothing
                ' ValueChanged must run before the assignment on the next line, because
                ' _CaseChargeRecommendationID still holds the old value here. Swapping the two
                ' lines would pass the new value as both old and new.
                ValueChanged("CaseChargeRecommendationID", _CaseChargeRecommendationID, value)
                _CaseChargeRecommendationID = value
                ' _bSuppressDirty only suppresses the event. ValueChanged is still called and the
                ' field is still updated while suppression is on.
                If _bSuppressDirty = False Then
                    RaiseEvent CaseChargeRecommendationIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' CaseChargeID uses the same compare, ValueChanged, store, event sequence as the key, but it
    ''' clears no cached reference when it changes.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="CaseChargeID from tblCaseCharge to link chargerecommendations to charges.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("CaseChargeID from tblCaseCharge to link chargerecommendations to charges.")> Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(value As Integer)
            If _CaseChargeID = value Then
            Else
                ' The old value is passed first, for example ValueChanged("CaseChargeID", 12, 15)
                ' when 12 is replaced by 15.
                ValueChanged("CaseChargeID", _CaseChargeID, value)
                _CaseChargeID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CaseChargeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue "((0))" is SQL default-expression text. The Integer backing field also starts
    ''' at 0, so a new object and a defaulted row agree.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link sentencing statute violation to charge record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtStatuteID"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("StatuteID from tblStatute to link sentencing statute violation to charge record.")> Public Overridable Property CourtStatuteID() As Integer
        Get
            Return _CourtStatuteID
        End Get
        Set(value As Integer)
            If _CourtStatuteID = value Then
            Else
                ValueChanged("CourtStatuteID", _CourtStatuteID, value)
                _CourtStatuteID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CourtStatuteIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Active is a Boolean backed by a bit column, so the only change that reaches ValueChanged is
    ''' a flip between True and False.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this recommendation info is the active recommendation info for the charge.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Flag to indicate whether or not this recommendation info is the active recommendation info for the charge.")> Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            If _Active = value Then
            Else
                ValueChanged("Active", _Active, value)
                _Active = value
                If _bSuppressDirty = False Then
                    RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The MaxLength of 50 in this attribute is the same limit the setter enforces below; if the
    ''' column is widened, both must change together.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Status (Court Phase) (pg 82) S - Same, E- New, R - Reduced, A - Amended, N - Not Applicable", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeStatus"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("OBTS Data Element:  Charge Status (Court Phase) (pg 82) S - Same, E- New, R - Reduced, A - Amended, N - Not Applicable")> Public Overridable Property CourtChargeStatus() As String
        Get
            Return _CourtChargeStatus
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing as equal to "", so assigning Nothing while
            ' the stored value is empty is ignored here. Any other Nothing value goes on as
            ' an empty string.
            If (_CourtChargeStatus = value) Then
            Else
                ' After this line value is never Nothing, so the Length and Trim calls below
                ' cannot be made on a null reference.
                If value Is Nothing Then value = String.Empty
                ' The limit is checked before trimming. For example, 48 characters followed by 3
                ' trailing spaces has length 51 and throws, even though only 48 characters would
                ' be stored.
                If value.Length > 50 Then
                    ' The exception receives the offending value, the limit, the table name from
                    ' GetTableName and the current method name, which for a property setter is the
                    ' set_ accessor name.
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ' ValueChanged sees the untrimmed value while the field keeps the trimmed one. If
                ' the stored value is "S" and " S " is assigned, the equality test fails,
                ' ValueChanged reports "S" becoming " S ", "S" is stored again and the event still
                ' fires.
                ValueChanged("CourtChargeStatus", _CourtChargeStatus, value)
                ' Only the stored copy is trimmed. Later comparisons therefore run against trimmed
                ' text, while callers may assign padded text.
                _CourtChargeStatus = value.Trim()
                If _bSuppressDirty = False Then
                    RaiseEvent CourtChargeStatusChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' MaxLength 8 is the byte size of a datetime column. The Date backing field starts as
    ''' Date.MinValue, not as a database null.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Court Decision Date - Unit (pg 98)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CourtDecisionDate"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("OBTS Data Element:  Court Decision Date - Unit (pg 98)")> Public Overridable Property CourtDecisionDate() As Date
        Get
            Return _CourtDecisionDate
        End Get
        Set(value As Date)
            ' Date equality compares ticks, so the same day with a different time of day counts as
            ' a change and raises the event.
            If _CourtDecisionDate = value Then
            Else
                ValueChanged("CourtDecisionDate", _CourtDecisionDate, value)
                _CourtDecisionDate = value
                If _bSuppressDirty = False Then
                    RaiseEvent CourtDecisionDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' This setter mirrors CourtChargeStatus: the same 50-character untrimmed check, the same
    ''' untrimmed value sent to ValueChanged and the same trimmed storage.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtActionTaken"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate")> Public Overridable Property CourtActionTaken() As String
        Get
            Return _CourtActionTaken
        End Get
        Set(value As String)
            ' Assigning Nothing while the stored value is empty passes this test and does nothing.
            ' Assigning Nothing over a non-empty value stores an empty string.
            If (_CourtActionTaken = value) Then
            Else
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CourtActionTaken", _CourtActionTaken, value)
                ' A value made only of spaces passes the length check (if 50 or fewer characters)
                ' and is stored as an empty string.
                _CourtActionTaken = value.Trim()
                If _bSuppressDirty = False Then
                    RaiseEvent CourtActionTakenChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' CourtStatuteDescription is the one string here with a 255-character limit. The attribute and
    ''' the two 255 literals in the setter must stay equal.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="User defined charge description for court phase", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtStatuteDescription"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("User defined charge description for court phase")> Public Overridable Property CourtStatuteDescription() As String
        Get
            Return _CourtStatuteDescription
        End Get
        Set(value As String)
            If (_CourtStatuteDescription = value) Then
            Else
                If value Is Nothing Then value = String.Empty
                ' For example, 250 characters plus 10 trailing spaces (260) throws, although the
                ' trimmed 250 would fit the column.
                If value.Length > 255 Then
                    Throw New MaxLengthExceededException(value, 255, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CourtStatuteDescription", _CourtStatuteDescription, value)
                _CourtStatuteDescription = value.Trim()
                If _bSuppressDirty = False Then
                    RaiseEvent CourtStatuteDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' CourtChargeLevel applies the shared string rules with a 50-character limit.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Charge level for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeLevel"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Charge level for court phase.")> Public Overridable Property CourtChargeLevel() As String
        Get
            Return _CourtChargeLevel
        End Get
        Set(value As String)
            If (_CourtChargeLevel = value) Then
            Else
                ' Nothing is normalised here, so a Nothing arriving over a non-empty value is
                ' reported to ValueChanged as an empty string.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CourtChargeLevel", _CourtChargeLevel, value)
                _CourtChargeLevel = value.Trim()
                If _bSuppressDirty = False Then
                    RaiseEvent CourtChargeLevelChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' CourtChargeDegree applies the shared string rules with a 50-character limit.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Charge Degree for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeDegree"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Charge Degree for court phase.")> Public Overridable Property CourtChargeDegree() As String
        Get
            Return _CourtChargeDegree
        End Get
        Set(value As String)
            If (_CourtChargeDegree = value) Then
            Else
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CourtChargeDegree", _CourtChargeDegree, value)
                ' Trimming happens after ValueChanged, so a padded assignment is reported in its
                ' padded form.
                _CourtChargeDegree = value.Trim()
                If _bSuppressDirty = False Then
                    RaiseEvent CourtChargeDegreeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' CourtGeneralOffenseCharacter applies the shared string rules with a 50-character limit.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="General offense character for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtGeneralOffenseCharacter"), System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("General offense character for court phase.")> Public Overridable Property CourtGeneralOffenseCharacter() As String
        Get
            Return _CourtGeneralOffenseCharacter
        End Get
        Set(value As String)
            If (_CourtGeneralOffenseCharacter = value) Then
            Else
                If value Is Nothing Then value = String.Empty
                ' The limit applies to the text as assigned, before trimming.
                If value.Length > 50 Then
                    Throw New MaxLengthExceededException(value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If
                ValueChanged("CourtGeneralOffenseCharacter", _CourtGeneralOffenseCharacter, value)
                _CourtGeneralOffenseCharacter = value.Trim()
                ' When _bSuppressDirty is True, CourtGeneralOffenseCharacterChanged is skipped but
                ' the trimmed value is still stored and ValueChanged has already run.
                If _bSuppressDirty = False Then
                    RaiseEvent CourtGeneralOffenseCharacterChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#End Region

End Class
