Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court

''' <summary>
''' Abstract row class for tblCasePetitionAttribute. Every column setter follows one order: stop if
''' the value is unchanged, validate (text only), record through ValueChanged, assign, then raise
''' the matching event unless _bSuppressDirty is set.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCasePetitionAttribute", "(tblCasePetitionAttribute table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Business, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePetitionAttribute", CollectionClassName:="cCasePetitionAttributes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblCasePetitionAttribute table has no MS_Description Extended Property) - Individual Row Class for the tblCasePetitionAttribute Table")> _
Public MustInherit Class cBaseCasePetitionAttribute
    Inherits FENRIZABaseClassItem

#Region "Properties"
    ''' <summary>
    ''' Nothing here means GlobalClass returns CourtDataLayer.GlobalsShared. The constructor never
    ''' stores the shared instance in this field, so a non-Nothing value is always one the caller
    ''' passed in.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field shared by the ID and CasePetitionAttributeID properties, so both always read
    ''' the same number. It starts at 0, and the DBColumn attribute on CasePetitionAttributeID lists
    ''' no default value, so a row object holds 0 here until one of those properties is assigned.
    ''' </summary>
    Protected _CasePetitionAttributeID As Integer = 0
    ''' <summary>
    ''' Starts at 0, matching the column default ((0)).
    ''' </summary>
    Protected _CasePetitionID As Integer = 0
    ''' <summary>
    ''' Like _CasePetitionID, this field and _FiledByCasePartyID start at 0 to match their ((0))
    ''' column defaults. The class does not relate the two party IDs, so they may hold the same
    ''' number, or either may be left at 0.
    ''' </summary>
    Protected _CasePartyID As Integer = 0
    ''' <summary>
    ''' Only FiledByCasePartyID reads and writes this field in this class. Its setter passes the
    ''' name "FiledByCasePartyID" to ValueChanged, which is the same text as the ColumnName in that
    ''' property's DBColumn attribute.
    ''' </summary>
    Protected _FiledByCasePartyID As Integer = 0
    ''' <summary>
    ''' Starts as "" rather than Nothing, so the getters return "" for a text field that was never
    ''' set.
    ''' </summary>
    Protected _Text1 As String = String.Empty
    ''' <summary>
    ''' Set through their properties, these fields hold the trimmed input, so once assigned they
    ''' carry no leading or trailing white space. A derived class that writes a Protected field
    ''' directly skips both the trimming and the 250-character check.
    ''' </summary>
    Protected _Text2 As String = String.Empty
    Protected _Text3 As String = String.Empty
    Protected _Text4 As String = String.Empty
    Protected _Text5 As String = String.Empty
    ''' <summary>
    ''' Date cannot hold Nothing, so these fields start at Date.MinValue (1 January of year 1). An
    ''' unset date can be recognised only by that value.
    ''' </summary>
    Protected _Date1 As Date = Nothing
    ''' <summary>
    ''' Each date setter acts only on a change. Assigning Date.MinValue to a fresh object therefore
    ''' finds the field already equal, records nothing and raises no event.
    ''' </summary>
    Protected _Date2 As Date = Nothing
    Protected _Date3 As Date = Nothing
    Protected _Date4 As Date = Nothing
    Protected _Date5 As Date = Nothing
    ''' <summary>
    ''' Starts at 0, matching the columns' ((0)) default.
    ''' </summary>
    Protected _Money1 As Decimal = 0D
    ''' <summary>
    ''' Each of these is declared as money (DbType.Currency) in its attribute, but the setters store
    ''' the Decimal exactly as given, with no rounding.
    ''' </summary>
    Protected _Money2 As Decimal = 0D
    Protected _Money3 As Decimal = 0D
    Protected _Money4 As Decimal = 0D
    Protected _Money5 As Decimal = 0D
    ''' <summary>
    ''' A new object holds 0 here, so assigning 0 through an IntegerN property before any other
    ''' value counts as unchanged: there is no ValueChanged call and no event.
    ''' </summary>
    Protected _Integer1 As Integer = 0
    Protected _Integer2 As Integer = 0
    Protected _Integer3 As Integer = 0
    Protected _Integer4 As Integer = 0
    Protected _Integer5 As Integer = 0
    ''' <summary>
    ''' For a Boolean, Nothing is False, so unset flags read as False, which matches the columns'
    ''' ((0)) default.
    ''' </summary>
    Protected _Boolean1 As Boolean = Nothing
    Protected _Boolean2 As Boolean = Nothing
    Protected _Boolean3 As Boolean = Nothing
    Protected _Boolean4 As Boolean = Nothing
    Protected _Boolean5 As Boolean = Nothing
    ''' <summary>
    ''' Starts at 0 like the column default ((0)). In this class, only the CreateByUserID setter
    ''' changes it.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Starts at Date.MinValue, while the column default is getdate(). A new object therefore holds
    ''' Date.MinValue here until a value is assigned.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    ''' <summary>
    ''' The modify fields mirror the create fields: 0 for the user ID and Date.MinValue for the
    ''' date.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' The ModifyDate column default is also getdate(), so a new object holds Date.MinValue here,
    ''' not the current time, until ModifyDate is assigned.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing
#End Region

    ''' <summary>
    ''' Returns the instance given to the constructor, otherwise the shared globals. After Dispose
    ''' clears _GlobalClass, this still returns the shared globals rather than Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The field is read on every call, not cached, so a derived class that assigns
            ' _GlobalClass later changes what this property returns from then on.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Also reached for objects built with the parameterless constructor or given the
                ' shared globals, since neither path stores anything in _GlobalClass.
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Browsable, Bindable and ListBindable set to False keep this property out of property grids
    ''' and data-binding member lists, so designers and bound controls do not offer it as a column.
    ''' </summary>
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCasePetitionAttributes() As cCasePetitionAttributes
        Get
            ' Returns Nothing when the row has no parent collection. CType throws
            ' InvalidCastException if the parent is a collection of another type.
            Return CType(ParentCollection, cCasePetitionAttributes)
        End Get
    End Property

    ''' <summary>
    ''' Writes the key field directly and skips ValueChanged and CasePetitionAttributeIDChanged. Set
    ''' CasePetitionAttributeID instead when the change must be recorded or announced.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as CasePetitionAttributeID, so the two properties never
            ' disagree.
            Return _CasePetitionAttributeID
        End Get
        Set(ByVal Value As Integer)
            ' There is no change test here. The value is written even when it equals the current
            ' one, and any Integer is accepted, including 0 or a negative number.
            _CasePetitionAttributeID = Value
        End Set
    End Property

#Region "Events"

#Region "Primary Key Column Events"
    ''' <summary>
    ''' Every change event carries EventArgs.Empty, so a handler learns which column changed only
    ''' from which event fired. It must read the property to get the new value, and the old value is
    ''' not passed. RaiseEvent is synchronous, so handlers run inside the setter before it returns.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CasePetitionAttributeID"" property changes.")> _
    Public Event CasePetitionAttributeIDChanged As EventHandler
#End Region

#Region "Regular and Foreign Keys' Events"
    ''' <summary>
    ''' Foreign key events are raised after the field is assigned, so a handler reading
    ''' CasePetitionID, CasePartyID or FiledByCasePartyID sees the new number.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CasePetitionID"" property changes.")> _
    Public Event CasePetitionIDChanged As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CasePartyID"" property changes.")> _
    Public Event CasePartyIDChanged As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""FiledByCasePartyID"" property changes.")> _
    Public Event FiledByCasePartyIDChanged As EventHandler
#End Region

#Region "Regular Column Events"
    ''' <summary>
    ''' Text events fire after the trimmed value is stored. A handler reading a TextN property
    ''' therefore gets the trimmed text, which can differ from what the caller assigned.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Text1"" property changes.")> _
    Public Event Text1Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Text2"" property changes.")> _
    Public Event Text2Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Text3"" property changes.")> _
    Public Event Text3Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Text4"" property changes.")> _
    Public Event Text4Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Text5"" property changes.")> _
    Public Event Text5Changed As EventHandler
    ''' <summary>
    ''' Date events fire on any difference in ticks, including a change only in the time of day.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Date1"" property changes.")> _
    Public Event Date1Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Date2"" property changes.")> _
    Public Event Date2Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Date3"" property changes.")> _
    Public Event Date3Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Date4"" property changes.")> _
    Public Event Date4Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Date5"" property changes.")> _
    Public Event Date5Changed As EventHandler
    ''' <summary>
    ''' Money events do not fire when the new Decimal is numerically equal to the stored one,
    ''' whatever its scale.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Money1"" property changes.")> _
    Public Event Money1Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Money2"" property changes.")> _
    Public Event Money2Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Money3"" property changes.")> _
    Public Event Money3Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Money4"" property changes.")> _
    Public Event Money4Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Money5"" property changes.")> _
    Public Event Money5Changed As EventHandler
    ''' <summary>
    ''' Integer events fire for any different Int32 value, including a change to or from 0.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Integer1"" property changes.")> _
    Public Event Integer1Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Integer2"" property changes.")> _
    Public Event Integer2Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Integer3"" property changes.")> _
    Public Event Integer3Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Integer4"" property changes.")> _
    Public Event Integer4Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Integer5"" property changes.")> _
    Public Event Integer5Changed As EventHandler
    ''' <summary>
    ''' Boolean events fire only when the flag flips. Assigning the current value never raises one.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Boolean1"" property changes.")> _
    Public Event Boolean1Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Boolean2"" property changes.")> _
    Public Event Boolean2Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Boolean3"" property changes.")> _
    Public Event Boolean3Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Boolean4"" property changes.")> _
    Public Event Boolean4Changed As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""Boolean5"" property changes.")> _
    Public Event Boolean5Changed As EventHandler
#End Region

#Region "Audit Column Events"
    ''' <summary>
    ''' Audit events follow the same pattern as the data columns. In this class, only their own
    ''' setters raise them.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#End Region

#Region "Columns"

#Region "Primary Key Properties"
    ''' <summary>
    ''' PrimaryKey:=True marks this column as the key, and it is the only column whose first
    ''' DBColumn argument is False. Across the attributes, the MaxLength values for non-text columns
    ''' equal the byte sizes SQL Server uses for the native types: 4 for int, 8 for datetime and
    ''' money, 1 for bit.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCasePetitionAttribute.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionAttributeID")> _
    <Category("Database Fields")> _
    <Description("Primary key/identity field for tblCasePetitionAttribute.")> _
    Public Overridable Property CasePetitionAttributeID() As Integer
        Get
            Return _CasePetitionAttributeID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the same value again records nothing and raises no event. Unlike ID, this
            ' path records the change and can raise CasePetitionAttributeIDChanged.
            If _CasePetitionAttributeID <> Value Then
                ' The name string passed to ValueChanged is the same text as this column's
                ' ColumnName in the attribute above. Every setter in the class keeps that pairing,
                ' so renaming a column means editing both together.
                ValueChanged("CasePetitionAttributeID", _CasePetitionAttributeID, Value)
                ' Assigned only after ValueChanged returns. If ValueChanged throws, the key keeps
                ' its old value and no event is raised.
                _CasePetitionAttributeID = Value
                If Not _bSuppressDirty Then
                    ' Raised last, so a handler that reads ID sees the new key. A handler that
                    ' throws leaves the new value in place, because the assignment and
                    ' ValueChanged have already happened.
                    RaiseEvent CasePetitionAttributeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "Regular and Foreign Key Properties"
    ''' <summary>
    ''' The attribute records ((0)) as the default, which is also the field's starting value, so a
    ''' petition link that was never assigned reads as 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign Key CasePetitionID from tblCasePetition.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionID")> _
    <Category("Database Fields")> _
    <Description("Foreign Key CasePetitionID from tblCasePetition.")> _
    Public Overridable Property CasePetitionID() As Integer
        Get
            Return _CasePetitionID
        End Get
        Set(ByVal Value As Integer)
            ' Any integer is accepted, including 0 and negatives. Nothing in this setter checks
            ' the value against tblCasePetition.
            If _CasePetitionID <> Value Then
                ' Worked case: on a new object with 0 stored, assigning 15 calls ValueChanged with
                ' old 0 and new 15, stores 15 and raises CasePetitionIDChanged unless suppressed.
                ' Assigning 15 again does nothing.
                ValueChanged("CasePetitionID", _CasePetitionID, Value)
                _CasePetitionID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CasePetitionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The attribute descriptions are the only place this column and FiledByCasePartyID are told
    ''' apart. Both hold case party IDs and behave identically in code.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CasePartyID of the party the petition is in reference to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID")> _
    <Category("Database Fields")> _
    <Description("CasePartyID of the party the petition is in reference to.")> _
    Public Overridable Property CasePartyID() As Integer
        Get
            Return _CasePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Uses the same change test as CasePetitionID. Any Integer is accepted, including 0
            ' and negatives.
            If _CasePartyID <> Value Then
                ValueChanged("CasePartyID", _CasePartyID, Value)
                _CasePartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CasePartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CasePartyID of the party that filed the petition.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FiledByCasePartyID")> _
    <Category("Database Fields")> _
    <Description("CasePartyID of the party that filed the petition.")> _
    Public Overridable Property FiledByCasePartyID() As Integer
        Get
            Return _FiledByCasePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Independent of CasePartyID: setting one never touches the other's field or raises
            ' the other's event.
            If _FiledByCasePartyID <> Value Then
                ValueChanged("FiledByCasePartyID", _FiledByCasePartyID, Value)
                _FiledByCasePartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FiledByCasePartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "Regular Column Properties"
    ''' <summary>
    ''' MaxLength:=250 in the attribute and the 250 in the setter's check are separate literals.
    ''' They agree now, and a change to one length should be made to both.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text1")> _
    <Category("Database Fields")> _
    <Description("Custom text field")> _
    Public Overridable Property Text1() As String
        Get
            ' Returns the stored, trimmed text. Because the setter maps Nothing to "", a value set
            ' through the property is never Nothing.
            Return _Text1
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning Nothing while the
            ' field is empty does nothing. Nothing is taken as "", so assigning it while the field
            ' holds text clears the field.
            If Value Is Nothing Then Value = String.Empty
            ' Worked case: with "abc" stored, assigning " abc" passes this test. ValueChanged then
            ' receives " abc" as the new value, while the field ends up holding "abc", the same
            ' text as before.
            If _Text1 <> Value Then
                ' The limit is checked on the raw value before trimming, so 251 characters that
                ' end in a space are rejected even though the trimmed text would fit. The throw
                ' comes before ValueChanged, so a rejected value leaves the field unchanged,
                ' records nothing and raises no event.
                If Value.Length > 250 Then
                    ' The exception is built from the rejected value, the limit, the table name
                    ' from GetTableName and the name of the running setter method. The method name
                    ' comes from reflection rather than a literal, so the same line works
                    ' unchanged in all five text setters.
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged must run before the assignment, because it receives the current
                ' field as the old value. If it ran after the assignment, it would get the new
                ' value as both old and new.
                ValueChanged("Text1", _Text1, Value)
                ' The trimmed value is stored, but the comparison above uses the untrimmed input.
                ' A value that differs from the stored one only by outer spaces therefore still
                ' counts as a change and raises Text1Changed.
                _Text1 = Value.Trim
                ' _bSuppressDirty only silences the per-field event. ValueChanged has already run
                ' above, so the change is still recorded while events are suppressed.
                If Not _bSuppressDirty Then
                    RaiseEvent Text1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text2")> _
    <Category("Database Fields")> _
    <Description("Custom text field")> _
    Public Overridable Property Text2() As String
        Get
            Return _Text2
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Text2 <> Value Then
                ' Same rule as Text1: 250 characters at most, measured before trimming. Nothing
                ' is taken as "" and clears the field.
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Text2", _Text2, Value)
                ' Worked case: with "" stored, assigning "   " passes the change test.
                ' ValueChanged gets "" and "   ", the field is stored as "" again, and
                ' Text2Changed is still raised.
                _Text2 = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent Text2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text3")> _
    <Category("Database Fields")> _
    <Description("Custom text field")> _
    Public Overridable Property Text3() As String
        Get
            Return _Text3
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Text3 <> Value Then
                ' Same rule as Text1: 250 characters at most, measured before trimming. Nothing
                ' is taken as "" and clears the field.
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Text3", _Text3, Value)
                ' String.Trim removes all leading and trailing white space, including tabs and
                ' line breaks, so text entered with a trailing newline is stored without it.
                _Text3 = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent Text3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text4")> _
    <Category("Database Fields")> _
    <Description("Custom text field")> _
    Public Overridable Property Text4() As String
        Get
            Return _Text4
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Text4 <> Value Then
                ' Same rule as Text1: 250 characters at most, measured before trimming. Nothing
                ' is taken as "" and clears the field.
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Text4", _Text4, Value)
                _Text4 = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent Text4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Custom text field", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text5")> _
    <Category("Database Fields")> _
    <Description("Custom text field")> _
    Public Overridable Property Text5() As String
        Get
            Return _Text5
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Text5 <> Value Then
                ' Same rule as Text1: 250 characters at most, measured before trimming. Nothing
                ' is taken as "" and clears the field.
                If Value.Length > 250 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("Text5", _Text5, Value)
                ' Text5 is the last of five setters with identical logic. Nothing shares their
                ' code, so a rule change made to one of them has to be copied to all five.
                _Text5 = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent Text5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The custom date columns have an empty DefaultValue, unlike CreateDate and ModifyDate, which
    ''' declare getdate(). The attributes for Date1 through Date5 record no default.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date1")> _
    <Category("Database Fields")> _
    <Description("Custom date field")> _
    Public Overridable Property Date1() As Date
        Get
            Return _Date1
        End Get
        Set(ByVal Value As Date)
            ' Dates are compared to the tick, so a value that differs only in its time part still
            ' counts as a change.
            If _Date1 <> Value Then
                ' DateTime equality compares ticks only and ignores Kind. A UTC value and a local
                ' value with the same ticks therefore count as equal, and no change is recorded.
                ValueChanged("Date1", _Date1, Value)
                ' Stored as given: the setter converts neither the time zone nor Kind.
                _Date1 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Date1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date2")> _
    <Category("Database Fields")> _
    <Description("Custom date field")> _
    Public Overridable Property Date2() As Date
        Get
            Return _Date2
        End Get
        Set(ByVal Value As Date)
            If _Date2 <> Value Then
                ValueChanged("Date2", _Date2, Value)
                _Date2 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Date2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date3")> _
    <Category("Database Fields")> _
    <Description("Custom date field")> _
    Public Overridable Property Date3() As Date
        Get
            Return _Date3
        End Get
        Set(ByVal Value As Date)
            If _Date3 <> Value Then
                ValueChanged("Date3", _Date3, Value)
                _Date3 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Date3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date4")> _
    <Category("Database Fields")> _
    <Description("Custom date field")> _
    Public Overridable Property Date4() As Date
        Get
            Return _Date4
        End Get
        Set(ByVal Value As Date)
            If _Date4 <> Value Then
                ValueChanged("Date4", _Date4, Value)
                _Date4 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Date4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Custom date field", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date5")> _
    <Category("Database Fields")> _
    <Description("Custom date field")> _
    Public Overridable Property Date5() As Date
        Get
            Return _Date5
        End Get
        Set(ByVal Value As Date)
            If _Date5 <> Value Then
                ValueChanged("Date5", _Date5, Value)
                _Date5 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Date5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money1")> _
    <Category("Database Fields")> _
    <Description("Custom money field")> _
    Public Overridable Property Money1() As Decimal
        Get
            Return _Money1
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so with 1.5 stored, assigning 1.50 is treated as
            ' unchanged and raises no event.
            If _Money1 <> Value Then
                ValueChanged("Money1", _Money1, Value)
                ' Stored exactly as given. A value with more decimal places than money keeps, such
                ' as 1.23456, stays 1.23456 in the object.
                _Money1 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Money1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money2")> _
    <Category("Database Fields")> _
    <Description("Custom money field")> _
    Public Overridable Property Money2() As Decimal
        Get
            Return _Money2
        End Get
        Set(ByVal Value As Decimal)
            If _Money2 <> Value Then
                ValueChanged("Money2", _Money2, Value)
                _Money2 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Money2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money3")> _
    <Category("Database Fields")> _
    <Description("Custom money field")> _
    Public Overridable Property Money3() As Decimal
        Get
            Return _Money3
        End Get
        Set(ByVal Value As Decimal)
            If _Money3 <> Value Then
                ValueChanged("Money3", _Money3, Value)
                _Money3 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Money3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money4")> _
    <Category("Database Fields")> _
    <Description("Custom money field")> _
    Public Overridable Property Money4() As Decimal
        Get
            Return _Money4
        End Get
        Set(ByVal Value As Decimal)
            If _Money4 <> Value Then
                ValueChanged("Money4", _Money4, Value)
                _Money4 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Money4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Custom money field", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Money5")> _
    <Category("Database Fields")> _
    <Description("Custom money field")> _
    Public Overridable Property Money5() As Decimal
        Get
            Return _Money5
        End Get
        Set(ByVal Value As Decimal)
            If _Money5 <> Value Then
                ValueChanged("Money5", _Money5, Value)
                _Money5 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Money5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The integer columns use DbType.Int32 and int, like the ID columns, so they share the Int32
    ''' range and the 0 starting value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer1")> _
    <Category("Database Fields")> _
    <Description("Custom integer field")> _
    Public Overridable Property Integer1() As Integer
        Get
            Return _Integer1
        End Get
        Set(ByVal Value As Integer)
            ' Any Int32 value is accepted, with no range check beyond the type's own.
            If _Integer1 <> Value Then
                ' Worked case: with 7 stored, assigning -7 passes the test. ValueChanged gets 7
                ' and -7, and Integer1Changed fires unless suppressed.
                ValueChanged("Integer1", _Integer1, Value)
                _Integer1 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Integer1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer2")> _
    <Category("Database Fields")> _
    <Description("Custom integer field")> _
    Public Overridable Property Integer2() As Integer
        Get
            Return _Integer2
        End Get
        Set(ByVal Value As Integer)
            If _Integer2 <> Value Then
                ValueChanged("Integer2", _Integer2, Value)
                _Integer2 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Integer2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer3")> _
    <Category("Database Fields")> _
    <Description("Custom integer field")> _
    Public Overridable Property Integer3() As Integer
        Get
            Return _Integer3
        End Get
        Set(ByVal Value As Integer)
            If _Integer3 <> Value Then
                ValueChanged("Integer3", _Integer3, Value)
                _Integer3 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Integer3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer4")> _
    <Category("Database Fields")> _
    <Description("Custom integer field")> _
    Public Overridable Property Integer4() As Integer
        Get
            Return _Integer4
        End Get
        Set(ByVal Value As Integer)
            If _Integer4 <> Value Then
                ValueChanged("Integer4", _Integer4, Value)
                _Integer4 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Integer4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Custom integer field", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Integer5")> _
    <Category("Database Fields")> _
    <Description("Custom integer field")> _
    Public Overridable Property Integer5() As Integer
        Get
            Return _Integer5
        End Get
        Set(ByVal Value As Integer)
            If _Integer5 <> Value Then
                ValueChanged("Integer5", _Integer5, Value)
                _Integer5 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Integer5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Bit columns map to Boolean, so the object can hold only True and False. There is no separate
    ''' unset state.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean1")> _
    <Category("Database Fields")> _
    <Description("Custom boolean field")> _
    Public Overridable Property Boolean1() As Boolean
        Get
            Return _Boolean1
        End Get
        Set(ByVal Value As Boolean)
            ' The field starts as False, so assigning False to a new row records nothing and
            ' raises no event.
            If _Boolean1 <> Value Then
                ' Worked case: on a new object, assigning True calls ValueChanged with False and
                ' True, stores True and raises Boolean1Changed unless suppressed. Assigning False
                ' afterwards reverses it the same way.
                ValueChanged("Boolean1", _Boolean1, Value)
                _Boolean1 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean2")> _
    <Category("Database Fields")> _
    <Description("Custom boolean field")> _
    Public Overridable Property Boolean2() As Boolean
        Get
            Return _Boolean2
        End Get
        Set(ByVal Value As Boolean)
            If _Boolean2 <> Value Then
                ValueChanged("Boolean2", _Boolean2, Value)
                _Boolean2 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean3")> _
    <Category("Database Fields")> _
    <Description("Custom boolean field")> _
    Public Overridable Property Boolean3() As Boolean
        Get
            Return _Boolean3
        End Get
        Set(ByVal Value As Boolean)
            If _Boolean3 <> Value Then
                ValueChanged("Boolean3", _Boolean3, Value)
                _Boolean3 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean4")> _
    <Category("Database Fields")> _
    <Description("Custom boolean field")> _
    Public Overridable Property Boolean4() As Boolean
        Get
            Return _Boolean4
        End Get
        Set(ByVal Value As Boolean)
            If _Boolean4 <> Value Then
                ValueChanged("Boolean4", _Boolean4, Value)
                _Boolean4 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Custom boolean field", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Boolean5")> _
    <Category("Database Fields")> _
    <Description("Custom boolean field")> _
    Public Overridable Property Boolean5() As Boolean
        Get
            Return _Boolean5
        End Get
        Set(ByVal Value As Boolean)
            If _Boolean5 <> Value Then
                ValueChanged("Boolean5", _Boolean5, Value)
                _Boolean5 = Value
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "Audit Column Properties"
    ''' <summary>
    ''' The audit columns are ordinary settable properties. Nothing in this class fills them in
    ''' automatically.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            ' Returns 0 until assigned, matching the ((0)) default.
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is accepted. The setter does not compare it with ModifyByUserID or check
            ' it against any list of users.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The "(getdate())" default exists here only as attribute text. Nothing in this class applies
    ''' it.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Starts at Date.MinValue, while the column default is getdate(). A new object holds
            ' Date.MinValue here until a value is assigned.
            If _CreateDate <> Value Then
                ' Worked case: a new object holds Date.MinValue, so the first assignment of any
                ' other date calls ValueChanged with Date.MinValue as the old value.
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Follows the same Int32 rules as CreateByUserID.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' As with CreateDate, the getdate() default appears only in the attribute.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Compared to the tick like the other dates, so storing the current time again a
            ' moment later always counts as a change.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#End Region

#Region "Construction / Destruction"
    ''' <summary>
    ''' The checks below allow for either argument being Nothing. The globals and the database are
    ''' handled alike: each is kept locally only when it is present and is not the matching shared
    ''' instance.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor runs before any field below is assigned, so it receives pDB exactly
        ' as passed, including Nothing or the shared database.
        MyBase.New(pDB)
        ' Only a distinct globals instance is kept. Passing Nothing or the shared instance leaves
        ' _GlobalClass empty, so GlobalClass returns the shared object.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The same rule applies to the database. _DB_ is set only for a non-Nothing connection
        ' that is not the shared one, and MyBase.New has already received pDB before this line.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs last, after the globals and database fields are set.
        Init()
    End Sub
    ''' <summary>
    ''' This form never sets _GlobalClass, so GlobalClass always returns the shared globals.
    ''' </summary>
    Public Sub New()
        ' The parameterless base constructor is called implicitly, and _DB_ and _GlobalClass are
        ' left untouched before Init runs.
        Init()
    End Sub
    ''' <summary>
    ''' Both constructors call this overridable method. An override in a derived class therefore
    ''' runs while this constructor is still executing, before that derived class's own field
    ''' initializers and constructor body.
    ''' </summary>
    Public Overrides Sub Init()
        ' Base Init runs first, so the flag set below cannot be overwritten by it.
        MyBase.Init()
        ' Rows of this table are treated as having no child table.
        _HasChildTable = False
    End Sub
    ''' <summary>
    ''' The base Dispose runs first with the same flag. _GlobalClass is then cleared whether
    ''' disposing is True or False.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base disposal runs. GlobalClass keeps returning the shared globals
        ' afterwards.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
