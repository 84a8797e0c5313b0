' Column properties for a sentence template row: audit fields, plea, display order, probation
' conditions, a judge ID and several dates. Every setter follows one pattern: skip an unchanged
' value, report old and new to ValueChanged, store, then raise the matching Changed event unless
' _bSuppressDirty is set. The two string setters also turn Nothing into an empty string, reject
' input longer than the column, and keep a trimmed copy. Dispose lets the base class finish before
' it drops the global reference.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseSentenceTemplate
    Inherits FENRIZABaseClassItem


    ''' <summary>
    ''' A plain integer whose DBColumn attribute records a database default of 0; the setter does
    ''' not check that the ID exists.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("Party ID that last modified this record.")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            ' Not x = value is the same test as <>, so setting the same ID again calls neither
            ' ValueChanged nor the event.
            If Not _ModifyByUserID = value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                ' _bSuppressDirty silences only the event; ValueChanged and the store above still
                ' run on a suppressed set.
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("The last date/time this record was modified.")>
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Date is a value type, so this compare never meets Nothing; assigning Nothing in VB
            ' yields 1/1/0001 12:00 AM, which is compared and stored like any other date.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Plea", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtFinalPlea"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("Plea")>
    Public Overridable Property CourtFinalPlea() As String
        Get
            Return _CourtFinalPlea
        End Get
        Set(ByVal value As String)
            ' Nothing compares equal to an empty string here, so setting Nothing on an empty plea
            ' does nothing. On a non-empty plea, the next line stores it as an empty string.
            If _CourtFinalPlea <> value Then
                If value Is Nothing Then value = String.Empty
                ' The limit is checked on the untrimmed text: 48 characters plus 3 trailing spaces
                ' make 51 and throw, even though the trimmed 48 would fit.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged is handed the value before trimming, while the field keeps the
                ' trimmed copy.
                ValueChanged("CourtFinalPlea", _CourtFinalPlea, value)
                ' Because the stored copy is trimmed, setting "Guilty " after "Guilty" passes the
                ' compare above, calls ValueChanged and raises the event again, yet leaves the
                ' stored text as it was.
                _CourtFinalPlea = value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent CourtFinalPleaChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' No range is enforced; zero, negative and repeated orders are all accepted by this setter.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Display Order", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("Display Order")>
    Public Overridable Property DisplayOrder() As Integer
        Get
            Return _DisplayOrder
        End Get
        Set(ByVal value As Integer)
            If Not _DisplayOrder = value Then
                ValueChanged("DisplayOrder", _DisplayOrder, value)
                _DisplayOrder = value
                If Not _bSuppressDirty Then
                    RaiseEvent DisplayOrderChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is kept as one string; this setter neither splits nor checks the comma-separated
    ''' codes, only the overall 500-character limit.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="comma delimited list of probation codes from the appropriate lookupgroup", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationConditions"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("comma delimited list of probation codes from the appropriate lookupgroup")>
    Public Overridable Property ProbationConditions() As String
        Get
            Return _ProbationConditions
        End Get
        Set(ByVal value As String)
            If _ProbationConditions <> value Then
                If value Is Nothing Then value = String.Empty
                ' Same rule as the plea: the limit applies before trimming, so 499 characters plus
                ' two trailing spaces throw.
                If value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ProbationConditions", _ProbationConditions, value)
                _ProbationConditions = value.Trim()
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationConditionsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Confinement start date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ConfinementStartDate"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("Confinement start date")>
    Public Overridable Property ConfinementStartDate() As Date
        Get
            Return _ConfinementStartDate
        End Get
        Set(ByVal value As Date)
            If _ConfinementStartDate <> value Then
                ValueChanged("ConfinementStartDate", _ConfinementStartDate, value)
                _ConfinementStartDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ConfinementStartDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="mandate date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MandateDate"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("mandate date")>
    Public Overridable Property MandateDate() As Date
        Get
            Return _MandateDate
        End Get
        Set(ByVal value As Date)
            If _MandateDate <> value Then
                ValueChanged("MandateDate", _MandateDate, value)
                _MandateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent MandateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the integer is stored; no party lookup happens when it changes.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the judge to which this template relates", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JudgeID"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("ID from tblParty of the judge to which this template relates")>
    Public Overridable Property JudgeID() As Integer
        Get
            Return _JudgeID
        End Get
        Set(ByVal value As Integer)
            If Not _JudgeID = value Then
                ValueChanged("JudgeID", _JudgeID, value)
                _JudgeID = value
                If Not _bSuppressDirty Then
                    RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Probation start date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ProbationStartDate"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("Probation start date")>
    Public Overridable Property ProbationStartDate() As Date
        Get
            Return _ProbationStartDate
        End Get
        Set(ByVal value As Date)
            If _ProbationStartDate <> value Then
                ValueChanged("ProbationStartDate", _ProbationStartDate, value)
                _ProbationStartDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationStartDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The end date is not compared with ProbationStartDate or any other date here; an end before
    ''' the start is stored as given.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Probation end date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ProbationEndDate"),
    System.ComponentModel.Category("Database Fields"),
    System.ComponentModel.Description("Probation end date")>
    Public Overridable Property ProbationEndDate() As Date
        Get
            Return _ProbationEndDate
        End Get
        Set(ByVal value As Date)
            If _ProbationEndDate <> value Then
                ValueChanged("ProbationEndDate", _ProbationEndDate, value)
                _ProbationEndDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProbationEndDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose runs first, so _GlobalClass is still set while the base class disposes
        ' and is cleared only afterwards.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
