' Defines data-layer classes for court case rows: an abstract base for charge recommendations that
' adds long text columns and lazily loaded child collections, a motion row class with helper
' logic, and constructor-only classes for motion and jail booking party collections and rows. Text
' setters check length, store the trimmed value, report the change through ValueChanged and raise
' a per-field event unless dirty tracking is suppressed. Each child collection is queried on first
' access by CaseChargeRecommendationID, linked back to its parent, and cached until Dispose clears
' it. Motion conditions live in one pipe-delimited Conditions string that the add, remove, edit
' and select helpers split and rejoin.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.Conversion
Imports System.Linq
Imports System.Data.Common

Imports SydeRen.Enums
Imports BMDLInterface
Imports System.Collections.Generic

Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Classvariables"
    ''' <summary>
    ''' Passed with the database object into every child collection this class creates, so children
    ''' share the same global context; Dispose sets it to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal
#End Region

#Region "Events"
#End Region


#Region "Defaultprocs"


#Region "Dispose"

    '''<exclude />
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first, then the cached child collections and the global reference
        ' are dropped.
        MyBase.Dispose(disposing)

        ' With the cache field back to Nothing, a later read of CaseChargeProbationConditions
        ' would build a new collection and query it again.
        _FKT_CaseChargeProbationConditions = Nothing
        _FKT_CaseChargeSentenceProvisions = Nothing
        _FKT_CaseChargeSentenceStatuses = Nothing
        _FKT_CaseChargeSpecialSentenceProvisions = Nothing

        _GlobalClass = Nothing
    End Sub

#End Region
#End Region

#Region "Properties"

    ''' <summary>
    ''' The 500 in this attribute and the 500 in the setter below are separate literals, so changing
    ''' the column size means changing both.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #17 Max Limit of 500", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField17")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #17 Max Limit of 500")> _
    Public Overridable Property TextField17() As String
        Get
            Return _TextField17
        End Get
        Set(ByVal value As String)
            ' VB string inequality treats Nothing and an empty string as equal, so assigning
            ' Nothing over "" counts as no change and nothing fires.
            If _TextField17 <> value Then
                ' The length is checked before trimming, so a 505-character value that trims to
                ' 495 characters still throws.
                If value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ' ValueChanged is called whether or not dirty tracking is suppressed; only the
                ' TextField17Changed event depends on _bSuppressDirty.
                ValueChanged("TextField17", _TextField17, value)
                ' Only the trimmed text is stored, so reading the property back can return a
                ' shorter string than was assigned, e.g. "abc  " reads back as "abc".
                _TextField17 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField17Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #18 Max Limit of 500", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField18")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #18 Max Limit of 500")> _
    Public Overridable Property TextField18() As String
        Get
            Return _TextField18
        End Get
        Set(ByVal value As String)
            ' Same change check, length limit, trim and event rule as TextField17, applied to
            ' TextField18.
            If _TextField18 <> value Then
                If value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("TextField18", _TextField18, value)
                _TextField18 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField18Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #19 Max Limit of 500", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField19")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #19 Max Limit of 500")> _
    Public Overridable Property TextField19() As String
        Get
            Return _TextField19
        End Get
        Set(ByVal value As String)
            ' Same change check, length limit, trim and event rule as TextField17, applied to
            ' TextField19.
            If _TextField19 <> value Then
                If value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("TextField19", _TextField19, value)
                _TextField19 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField19Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #20 Max Limit of 500", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField20")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #20 Max Limit of 500")> _
    Public Overridable Property TextField20() As String
        Get
            Return _TextField20
        End Get
        Set(ByVal value As String)
            ' Same change check, length limit, trim and event rule as TextField17, applied to
            ' TextField20.
            If _TextField20 <> value Then
                If value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 500, GetTableName, Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("TextField20", _TextField20, value)
                _TextField20 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField20Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Columns 21 to 25 declare MaxLength -1, and their setters do no length check before storing
    ''' the trimmed value.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #21 No Max Limit", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField21")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #21 No Max Limit")> _
    Public Overridable Property TextField21() As String
        Get
            Return _TextField21
        End Get
        Set(ByVal value As String)
            ' No length limit here; the change check, ValueChanged call, trim and suppressible
            ' event match the limited fields.
            If _TextField21 <> value Then
                ValueChanged("TextField21", _TextField21, value)
                _TextField21 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField21Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #22 No Max Limit", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField22")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #22 No Max Limit")> _
    Public Overridable Property TextField22() As String
        Get
            Return _TextField22
        End Get
        Set(ByVal value As String)
            If _TextField22 <> value Then
                ValueChanged("TextField22", _TextField22, value)
                _TextField22 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField22Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #23 No Max Limit", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField23")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #23 No Max Limit")> _
    Public Overridable Property TextField23() As String
        Get
            Return _TextField23
        End Get
        Set(ByVal value As String)
            If _TextField23 <> value Then
                ValueChanged("TextField23", _TextField23, value)
                _TextField23 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField23Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #24 No Max Limit", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField24")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #24 No Max Limit")> _
    Public Overridable Property TextField24() As String
        Get
            Return _TextField24
        End Get
        Set(ByVal value As String)
            If _TextField24 <> value Then
                ValueChanged("TextField24", _TextField24, value)
                _TextField24 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField24Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Accept Recommended TextField #25 No Max Limit", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TextField25")> _
    <Category("Database Fields"), Description("Accept Recommended TextField #25 No Max Limit")> _
    Public Overridable Property TextField25() As String
        Get
            Return _TextField25
        End Get
        Set(ByVal value As String)
            If _TextField25 <> value Then
                ValueChanged("TextField25", _TextField25, value)
                _TextField25 = value.Trim

                If Not _bSuppressDirty Then
                    RaiseEvent TextField25Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#Region "ForeignKeyChildren"

    ''' <summary>
    ''' Cache for the probation condition children; Nothing means not loaded yet or cleared by
    ''' Dispose or by a failed load.
    ''' </summary>
    Protected _FKT_CaseChargeProbationConditions As cCaseChargeProbationConditions
    <ForeignKeyTable("tblCaseChargeProbationCondition", "CaseChargeRecommendationID", "tblCaseChargeRecommendation", "CaseChargeRecommendationID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on values of CaseChargeRecommendationID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseChargeProbationConditions() As cCaseChargeProbationConditions
        Get

            ' The load happens once per instance; later reads return the cached collection even if
            ' the database has changed since.
            If _FKT_CaseChargeProbationConditions Is Nothing Then
                _FKT_CaseChargeProbationConditions = New cCaseChargeProbationConditions(_DB_, _GlobalClass)
                ' When ID is zero or below, no query is run and an empty, still linked collection
                ' is cached and returned.
                If ID > 0 Then
                    Dim cmd As DbCommand
                    Dim SQL As String
                    ' Columns and table come from the child collection itself, and the WITH
                    ' (NOLOCK) hint reads without shared locks, so rows from uncommitted
                    ' transactions can appear.
                    SQL = "SELECT " & _FKT_CaseChargeProbationConditions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeProbationConditions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
                    cmd = _DB.GetCommand(SQL)
                    ' The key goes in as a command parameter rather than being joined into the SQL
                    ' text.
                    cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", CaseChargeRecommendationID))
                    Try
                        _FKT_CaseChargeProbationConditions.Load(cmd)
                    Catch
                        ' Resetting the cache before rethrowing means the next read tries the
                        ' query again instead of returning a half-loaded collection.
                        _FKT_CaseChargeProbationConditions = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        cmd.Dispose()
                    End Try
                End If

                ' Both parent links are set before InitChildClass runs, so any setup there can
                ' reach this recommendation.
                _FKT_CaseChargeProbationConditions.ParentItem = Me
                _FKT_CaseChargeProbationConditions.ParentCaseChargeRecommendation = Me
                InitChildClass(_FKT_CaseChargeProbationConditions)
            End If

            Return _FKT_CaseChargeProbationConditions

        End Get
    End Property

    Protected _FKT_CaseChargeSentenceProvisions As cCaseChargeSentenceProvisions
    <ForeignKeyTable("tblCaseChargeSentenceProvision", "CaseChargeRecommendationID", "tblCaseChargeRecommendation", "CaseChargeRecommendationID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on values of CaseChargeRecommendationID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseChargeSentenceProvisions() As cCaseChargeSentenceProvisions
        Get

            ' Loaded, cached and reset on failure in the same way as
            ' CaseChargeProbationConditions, but for sentence provision rows.
            If _FKT_CaseChargeSentenceProvisions Is Nothing Then
                _FKT_CaseChargeSentenceProvisions = New cCaseChargeSentenceProvisions(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim cmd As DbCommand
                    Dim SQL As String
                    SQL = "SELECT " & _FKT_CaseChargeSentenceProvisions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceProvisions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
                    cmd = _DB.GetCommand(SQL)
                    cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", CaseChargeRecommendationID))
                    Try
                        _FKT_CaseChargeSentenceProvisions.Load(cmd)
                    Catch
                        _FKT_CaseChargeSentenceProvisions = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If

                _FKT_CaseChargeSentenceProvisions.ParentItem = Me
                _FKT_CaseChargeSentenceProvisions.ParentCaseChargeRecommendation = Me
                InitChildClass(_FKT_CaseChargeSentenceProvisions)
            End If

            Return _FKT_CaseChargeSentenceProvisions

        End Get
    End Property

    Protected _FKT_CaseChargeSentenceStatuses As cCaseChargeSentenceStatuses
    <ForeignKeyTable("tblCaseChargeSentenceStatus", "CaseChargeRecommendationID", "tblCaseChargeRecommendation", "CaseChargeRecommendationID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on values of CaseChargeRecommendationID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseChargeSentenceStatuses() As cCaseChargeSentenceStatuses
        Get

            ' Loaded, cached and reset on failure in the same way as
            ' CaseChargeProbationConditions, but for sentence status rows.
            If _FKT_CaseChargeSentenceStatuses Is Nothing Then
                _FKT_CaseChargeSentenceStatuses = New cCaseChargeSentenceStatuses(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim cmd As DbCommand
                    Dim SQL As String
                    SQL = "SELECT " & _FKT_CaseChargeSentenceStatuses.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSentenceStatuses.GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
                    cmd = _DB.GetCommand(SQL)
                    cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", CaseChargeRecommendationID))
                    Try
                        _FKT_CaseChargeSentenceStatuses.Load(cmd)
                    Catch
                        _FKT_CaseChargeSentenceStatuses = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If

                _FKT_CaseChargeSentenceStatuses.ParentItem = Me
                _FKT_CaseChargeSentenceStatuses.ParentCaseChargeRecommendation = Me
                InitChildClass(_FKT_CaseChargeSentenceStatuses)
            End If

            Return _FKT_CaseChargeSentenceStatuses

        End Get
    End Property

    Protected _FKT_CaseChargeSpecialSentenceProvisions As cCaseChargeSpecialSentenceProvisions
    <ForeignKeyTable("tblCaseChargeSpecialSentenceProvision", "CaseChargeRecommendationID", "tblCaseChargeRecommendation", "CaseChargeRecommendationID", CascadeSave:=True)> _
    <Description("Returns a Collection of rows from dbo.tblCaseChargeRecommendation ((tblCaseChargeRecommendation table has no MS_Description Extended Property)) based on values of CaseChargeRecommendationID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseChargeSpecialSentenceProvisions() As cCaseChargeSpecialSentenceProvisions
        Get

            ' Loaded, cached and reset on failure in the same way as
            ' CaseChargeProbationConditions, but for special sentence provision rows.
            If _FKT_CaseChargeSpecialSentenceProvisions Is Nothing Then
                _FKT_CaseChargeSpecialSentenceProvisions = New cCaseChargeSpecialSentenceProvisions(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim cmd As DbCommand
                    Dim SQL As String
                    SQL = "SELECT " & _FKT_CaseChargeSpecialSentenceProvisions.GetCSVListofDBFields & " FROM " & _FKT_CaseChargeSpecialSentenceProvisions.GetTableName & " WITH (NOLOCK) WHERE CaseChargeRecommendationID = @CaseChargeRecommendationID"
                    cmd = _DB.GetCommand(SQL)
                    cmd.Parameters.Add(_DB.Param("@CaseChargeRecommendationID", CaseChargeRecommendationID))
                    Try
                        _FKT_CaseChargeSpecialSentenceProvisions.Load(cmd)
                    Catch
                        _FKT_CaseChargeSpecialSentenceProvisions = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If

                _FKT_CaseChargeSpecialSentenceProvisions.ParentItem = Me
                _FKT_CaseChargeSpecialSentenceProvisions.ParentCaseChargeRecommendation = Me
                InitChildClass(_FKT_CaseChargeSpecialSentenceProvisions)
            End If

            Return _FKT_CaseChargeSpecialSentenceProvisions

        End Get
    End Property

#End Region

#End Region

End Class

<Description("Stores info regarding particular motions declared in an event. - Collection of cCaseEventMotion objects for tblCaseEventMotion Table")> _
Public Class cCaseEventMotions
    Inherits cBaseCaseEventMotions

#Region "Constructor"
    ''' <summary>
    ''' Passes the database object and global context to the base collection.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The parameterless constructor does nothing, so the database object and global context are
    ''' never set.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'Obsolete
    End Sub


#End Region

End Class

<Description("Stores info regarding particular motions declared in an event. - Individual Row Class for the tblCaseEventMotion Table")> _
Public Class cCaseEventMotion
    Inherits cBaseCaseEventMotion

#Region "Constructor"

    ''' <summary>
    ''' Passes the database object and global context to the base row class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'Obsolete
    End Sub

#End Region

    Public ReadOnly Property CaseEventICPDescription() As String
        Get
            ' Returns the ICP description of the event above this motion, walking collection, case
            ' event and event in turn; any missing link or a CaseEventID of zero or below gives an
            ' empty string.
            If CaseEventID > 0 Then
                If ParentCaseEventMotions IsNot Nothing AndAlso _
                ParentCaseEventMotions.ParentCaseEvent IsNot Nothing AndAlso _
                ParentCaseEventMotions.ParentCaseEvent.ParentEvent IsNot Nothing Then
                    Return ParentCaseEventMotions.ParentCaseEvent.ParentEvent.ICPDescription
                End If
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Looks MotionTypeID up in the global MotionTypes collection; an ID of zero or below, or one
    ''' not in the collection, gives an empty string.
    ''' </summary>
    Public ReadOnly Property MotionTypeDescription() As String
        Get
            Dim ret As String = String.Empty
            If MotionTypeID > 0 Then
                ' Contains is checked first so an unknown ID returns the empty default instead of
                ' indexing a missing key.
                If GlobalClass.MotionTypes.Contains(MotionTypeID) Then
                    ret = GlobalClass.MotionTypes(MotionTypeID).Description
                End If
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Same lookup pattern as MotionTypeDescription, against GlobalClass.MotionBys.
    ''' </summary>
    Public ReadOnly Property MotionByDescription() As String
        Get
            Dim ret As String = String.Empty
            If MotionByID > 0 Then
                If GlobalClass.MotionBys.Contains(MotionByID) Then
                    ret = GlobalClass.MotionBys(MotionByID).Description
                End If
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Same lookup pattern as MotionTypeDescription, against GlobalClass.MotionResults.
    ''' </summary>
    Public ReadOnly Property MotionResultDescription() As String
        Get
            Dim ret As String = String.Empty
            If MotionResultID > 0 Then
                If GlobalClass.MotionResults.Contains(MotionResultID) Then
                    ret = GlobalClass.MotionResults(MotionResultID).Description
                End If
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Marks every combo item whose Display equals one of the stored conditions; it only ever sets
    ''' Selected to True and never clears items that do not match.
    ''' </summary>
    Public Sub SelectConditions(ByVal plist As List(Of cComboItem))
        For Each s As String In Me.ConditionList
            For Each ci As cComboItem In plist
                If ci.Display = s Then
                    ci.Selected = True
                Else
                    'leave it alone
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Splits Conditions on "|" without trimming the parts, e.g. "A|B" gives ["A","B"] and "A||B"
    ''' keeps an empty middle entry; blank Conditions gives an empty list.
    ''' </summary>
    Public ReadOnly Property ConditionList() As List(Of String)
        Get
            Dim ret As New List(Of String)
            If Conditions.Trim.Length > 0 Then
                Dim vals() As String = Split(Conditions, "|")
                For Each s As String In vals
                    ret.Add(s)
                Next
                ' Clearing and shrinking the temporary array has no effect on the returned list,
                ' which holds its own copies of the references.
                Array.Clear(vals, 0, vals.Length)
                Array.Resize(vals, 0)
                vals = Nothing
            End If
            Return ret
        End Get
    End Property

    Public Sub ClearConditions()
        Conditions = String.Empty
    End Sub

    Public Sub AddCondition(ByVal pcond As String)
        ' Blank or whitespace-only conditions are ignored.
        If pcond.Trim.Length = 0 Then
            Return
        End If
        If Conditions.Trim.Length > 0 Then
            Dim vals() As String = Split(Conditions, "|")
            ' Array.IndexOf uses an exact, case-sensitive match on the untrimmed text, so "A" is
            ' found in "A|B" but "a" or " A" is not and would be added.
            Dim ti As Integer = Array.IndexOf(vals, pcond)
            If ti < 0 Then
                'add it
            Else
                Array.Clear(vals, 0, vals.Length)
                Array.Resize(vals, 0)
                vals = Nothing
                ' The condition is already present, so Conditions is left unchanged.
                Exit Sub
            End If
        Else
            'add it
        End If
        ' A "|" separator is added only when Conditions already has text, e.g. "A" plus "B"
        ' becomes "A|B", while "" plus "B" becomes "B"; Trim applies to the appended piece only.
        Me.Conditions &= String.Format("{0}{1}", IIf(Me.Conditions.Trim.Length > 0, "|", ""), pcond).Trim
    End Sub

    ''' <summary>
    ''' Rebuilds Conditions: entries that match a "MotionConditions" lookup description are removed,
    ''' free-text entries are kept, then the display text of every non-blank item in plist is
    ''' appended.
    ''' </summary>
    Public Sub EditConditions(ByVal plist As List(Of cComboItem))
        Dim vallist As List(Of String) = ConditionList
        Dim lk As cLookup = Nothing
        Dim s As String = String.Empty
        ' Walks backwards so RemoveAt does not shift entries not yet visited, e.g. for
        ' ["X","Free"] with X a lookup value, removing index 0 leaves "Free" untouched.
        For i As Integer = vallist.Count - 1 To 0 Step -1
            s = vallist.Item(i)
            lk = GlobalClass.Lookups.GetByDescription(s, "MotionConditions")
            If lk IsNot Nothing Then
                vallist.RemoveAt(i)
            End If

        Next
        lk = Nothing
        ' Conditions is rewritten from the kept entries before the new items are added, so
        ' AddCondition checks duplicates against the reduced text; e.g. "X|Free" with plist [Y]
        ' ends as "Free|Y".
        Conditions = Join(vallist.ToArray, "|")
        For Each ci As cComboItem In plist
            If ci.Display.Trim.Length > 0 Then
                AddCondition(ci.Display)
            End If
        Next
        vallist.Clear()
    End Sub

    ''' <summary>
    ''' Removes the first entry that matches pcond ignoring case and surrounding spaces; blank
    ''' Conditions or blank pcond does nothing.
    ''' </summary>
    Public Sub RemoveCondition(ByVal pcond As String)
        If Conditions.Trim.Length = 0 Then
            Return
        End If
        If pcond.Trim.Length = 0 Then
            Return
        End If
        Dim vals() As String = Split(Conditions, "|")
        For i As Integer = 0 To vals.Length - 1
            Dim v As String = vals(i)
            ' String.Compare with ignoreCase True, so for "A|b|B" removing "B" clears the "b" at
            ' index 1 and the result is "A|B".
            If String.Compare(v.Trim, pcond.Trim, True) = 0 Then
                ' The matching slot is set to Nothing, and the Where filter then drops it before
                ' the remaining entries are joined back with "|".
                Array.Clear(vals, i, 1)
                If vals.Length > 0 Then

                    Conditions = Join(vals.Where(Function(x) x IsNot Nothing).ToArray, "|")
                End If
                ' Only one entry is removed per call, so duplicates need repeated calls.
                Exit For
            End If
        Next
        Array.Clear(vals, 0, vals.Length)
        Array.Resize(vals, 0)
        vals = Nothing
    End Sub

    ''' <summary>
    ''' Uses only the first item in plist; an empty list sets MotionTypeID to 0.
    ''' </summary>
    Public Sub SetMotionType(ByVal plist As List(Of cComboItem))
        If plist.Count > 0 Then
            ' When the motion is linked through to a case, the chosen ID is applied only if it is
            ' one of that case's allowed motion types; otherwise MotionTypeID keeps its previous
            ' value.
            If ParentCaseEventMotions IsNot Nothing AndAlso _
                ParentCaseEventMotions.ParentCaseEvent IsNot Nothing AndAlso _
                ParentCaseEventMotions.ParentCaseEvent.ParentCase IsNot Nothing Then
                Dim lst As List(Of cMotionType) = ParentCaseEventMotions.ParentCaseEvent.ParentCase.GetMotionTypes
                For Each mt As cMotionType In lst
                    If mt.MotionTypeID = CIntFromObj(plist(0).Value) Then
                        MotionTypeID = CIntFromObj(plist(0).Value)
                    Else
                        'dont set ..they suck
                    End If
                Next
                lst.Clear()
            Else
                ' Without a full parent chain there is nothing to check against, so the first
                ' item's value is applied as is.
                MotionTypeID = CIntFromObj(plist(0).Value)
            End If
        Else
            MotionTypeID = 0
        End If
    End Sub

    ''' <summary>
    ''' Uses only the first item in plist; an empty list sets MotionByID to 0.
    ''' </summary>
    Public Sub SetMotionBy(ByVal plist As List(Of cComboItem))
        If plist.Count > 0 Then
            ' With a linked case, the ID is applied only if it appears in the case's GetMotionBys
            ' list; an unlisted value leaves MotionByID as it was.
            If ParentCaseEventMotions IsNot Nothing AndAlso _
                ParentCaseEventMotions.ParentCaseEvent IsNot Nothing AndAlso _
                ParentCaseEventMotions.ParentCaseEvent.ParentCase IsNot Nothing Then
                Dim lst As List(Of cMotionBy) = ParentCaseEventMotions.ParentCaseEvent.ParentCase.GetMotionBys
                For Each trec As cMotionBy In lst
                    If trec.MotionByID = CIntFromObj(plist(0).Value) Then
                        MotionByID = CIntFromObj(plist(0).Value)
                    Else
                        'dont set ..they suck
                    End If
                Next
                lst.Clear()
            Else
                MotionByID = CIntFromObj(plist(0).Value)
            End If
        Else
            MotionByID = 0
        End If
    End Sub

    ''' <summary>
    ''' No allowed-value check here: the first item's value is applied directly, and an empty list
    ''' gives 0.
    ''' </summary>
    Public Sub SetMotionResult(ByVal plist As List(Of cComboItem))
        If plist.Count > 0 Then
            MotionResultID = CIntFromObj(plist(0).Value)
        Else
            MotionResultID = 0
        End If
    End Sub

End Class

<Description("(tblJailBookingParty table has no MS_Description Extended Property) - Collection of cJailBookingParty objects for tblJailBookingParty Table")> _
Public Class cJailBookingPartys
    Inherits cBaseJailBookingPartys

#Region "Constructor"

    ''' <summary>
    ''' Passes the database object and global context to the base collection; the parameterless
    ''' constructor below sets neither.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <exclude />
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'Obsolete
    End Sub

#End Region

End Class

<Description("(tblJailBookingParty table has no MS_Description Extended Property) - Individual Row Class for the tblJailBookingParty Table")> _
Public Class cJailBookingParty
    Inherits cBaseJailBookingParty

#Region "Constructor"

    ''' <summary>
    ''' Passes the database object and global context to the base row class; the parameterless
    ''' constructor below sets neither.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <exclude />
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'Obsolete
    End Sub

#End Region


End Class
