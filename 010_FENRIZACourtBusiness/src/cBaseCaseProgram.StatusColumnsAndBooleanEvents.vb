' Defines the column-backed properties of a case program row: its key, parent case, program type,
' status, due date, completion details, audit user and date fields, and two free text fields, plus
' a set of change event declarations. Every property setter in this part follows one sequence:
' compare the incoming value with the backing field, and only on a difference call ValueChanged
' with the column name, old value and new value, store the value, then raise the matching Changed
' event unless _bSuppressDirty is set. String setters also reject input longer than the column
' size and store the trimmed text. The DBColumn attributes carry each property's column name,
' database type and size, and the ComponentModel attributes group members under Database Fields or
' Field Change Events for designers and property grids.
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
Imports System.Data

''' <summary>
''' Description: tblCaseProgram table has no MS_Description Extended Property - Individual Row Class for the tblCaseProgram Table
''' </summary>
''' <remarks></remarks>
Partial Public MustInherit Class cBaseCaseProgram
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' The key is an ordinary settable property, so assigning it goes through the same change
    ''' tracking as any other column; a new row reads 0, the Integer default, until something sets
    ''' it.
    ''' </summary>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseProgramID")> _
    <Description("Primary Key"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseProgramID() As Integer
        Get
            Return _CaseProgramID
        End Get
        Set(ByVal Value As Integer)
            ' Integers compare with =, so assigning the value already held is a no-op:
            ' ValueChanged is not called and no event is raised.
            If Not (_CaseProgramID = Value) Then
                ' ValueChanged must run before the assignment below so it receives the old value;
                ' swapping the two lines would pass the new value as both old and new.
                ValueChanged("CaseProgramID", _CaseProgramID, Value)
                _CaseProgramID = Value
                ' _bSuppressDirty only gates the event, so with the flag set the field is still
                ' updated and ValueChanged still called, but listeners hear nothing.
                If Not _bSuppressDirty Then
                    RaiseEvent CaseProgramIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Holds the parent case key as a plain Integer; the setter does not check that a matching case
    ''' exists, and an unset row keeps 0.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <Description("Foreign key to tblCase"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If Not (_CaseID = Value) Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Program Type", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProgramType")> _
    <Description("Program Type"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ProgramType() As String
        Get
            Return _ProgramType
        End Get
        Set(ByVal Value As String)
            ' VB string <> treats Nothing and "" as equal, so assigning Nothing over an empty
            ' field is ignored; the comparison is ordinal unless Option Compare Text is in effect,
            ' so "open" replacing "Open" counts as a change.
            If _ProgramType <> Value Then
                ' The limit is checked on the untrimmed input: 48 characters followed by 3 spaces
                ' is 51 long and throws, even though the trimmed 48 would fit the varchar(50)
                ' column.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the raw Value, while the field below stores the trimmed
                ' form, so the two can differ by surrounding whitespace.
                ValueChanged("ProgramType", _ProgramType, Value)
                ' Because the comparison above uses the untrimmed input, setting "Active " when
                ' the field holds "Active" passes the <> test, calls ValueChanged and raises
                ' ProgramTypeChanged even though the stored text ends up the same.
                _ProgramType = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProgramTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Status", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status")> _
    <Description("Status"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            ' Same rules as ProgramType: the comparison uses the raw input, the 50-character limit
            ' is checked before trimming, and the stored value is trimmed.
            If _Status <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Status", _Status, Value)
                _Status = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent StatusChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' A DateTime field cannot be Nothing, so a row whose due date was never set reads
    ''' DateTime.MinValue rather than an empty value.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Required By date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RequiredBy")> _
    <Description("Required By date"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property RequiredBy() As DateTime
        Get
            Return _RequiredBy
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime <> compares ticks only and ignores Kind, so the same clock time marked
            ' Local and then Utc counts as unchanged and raises no event.
            If _RequiredBy <> Value Then
                ValueChanged("RequiredBy", _RequiredBy, Value)
                _RequiredBy = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RequiredByChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Complete, CompleteByUserID and CompleteDate have independent setters; setting Complete to
    ''' True does not fill in the user or date, so each must be assigned on its own.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Is complete", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Complete")> _
    <Description("Is complete"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Complete() As Boolean
        Get
            Return _Complete
        End Get
        Set(ByVal Value As Boolean)
            ' Booleans compare with =, so only a real flip between True and False reaches
            ' ValueChanged and the event.
            If Not (_Complete = Value) Then
                ValueChanged("Complete", _Complete, Value)
                _Complete = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CompleteChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' An unset completing user reads as 0, the Integer default, which the setter does not
    ''' distinguish from a real id.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Who it was completed by", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CompleteByUserID")> _
    <Description("Who it was completed by"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CompleteByUserID() As Integer
        Get
            Return _CompleteByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (_CompleteByUserID = Value) Then
                ValueChanged("CompleteByUserID", _CompleteByUserID, Value)
                _CompleteByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CompleteByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date of completion", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CompleteDate")> _
    <Description("Date of completion"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CompleteDate() As DateTime
        Get
            Return _CompleteDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same tick-only comparison as RequiredBy, so changing only the Kind of the completion
            ' date is not recorded.
            If _CompleteDate <> Value Then
                ValueChanged("CompleteDate", _CompleteDate, Value)
                _CompleteDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CompleteDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' The audit fields are plain settable properties; none of their setters stamps a user or time
    ''' automatically, so the code that saves the row has to assign them.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Who created entry", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("Who created entry"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (_CreateByUserID = Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' An unset creation date reads DateTime.MinValue, and assigning the value already held raises
    ''' nothing.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="When entry was created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Description("When entry was created"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' ModifyByUserID and ModifyDate change through separate setters, so a handler on one event
    ''' cannot assume the other field has been updated yet.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Last user to modify entry", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("Last user to modify entry"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not (_ModifyByUserID = Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Last modify date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Description("Last modify date"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Tick-only comparison again: re-stamping ModifyDate with an identical time raises no
            ' ModifyDateChanged.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' ObsoleteAttribute makes each caller that uses Text1 compile with a warning carrying the
    ''' message text; the property itself still reads and writes normally.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text1")> _
    <ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text1() As String
        Get
            Return _Text1
        End Get
        Set(ByVal Value As String)
            If _Text1 <> Value Then
                ' The limit here is 250, matching the varchar(250) column, and like the other text
                ' fields it is checked before trimming: 249 characters plus 2 spaces throws.
                If Value.Length > 250 Then
                    Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Text1", _Text1, Value)
                ' The trimmed text is what later reads return, so a caller that sets "  note  "
                ' gets back "note".
                _Text1 = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent Text1Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same shape as Text1: obsolete warning for callers, 250-character limit on the raw input,
    ''' trimmed storage.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text2")> _
    <ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text2() As String
        Get
            Return _Text2
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare equal here too, so clearing an already empty Text2 with
            ' Nothing does nothing.
            If _Text2 <> Value Then
                If Value.Length > 250 Then
                    Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Text2", _Text2, Value)
                _Text2 = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent Text2Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Declares change events for Boolean7 through Boolean20 with the standard EventHandler
    ''' signature; the Description and Category attributes only affect how designers list them.
    ''' </summary>
    <Description("Event fired when the value in the ""Boolean7"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean7Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean8"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean8Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean9"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean9Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean10"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean10Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean11"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean11Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean12"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean12Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean13"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean13Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean14"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean14Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean15"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean15Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean16"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean16Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean17"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean17Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean18"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean18Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean19"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean19Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean20"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event Boolean20Changed As EventHandler

    ''' <summary>
    ''' AssignedToPartyIDChanged follows the same pattern; EventHandler carries no old or new value,
    ''' so a subscriber must read the property itself to learn what changed.
    ''' </summary>
    <Description("Event fired when the value in the ""AssignedToPartyID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event AssignedToPartyIDChanged As EventHandler


End Class
