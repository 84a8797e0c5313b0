Partial Public MustInherit Class cBaseSentenceTemplate
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    '//Fields
#Region "Fields"
#End Region


    '//Properties
#Region "Properties"
    ''' <summary>
    ''' The length is kept in days only. No setter here bounds it, so zero, negative and fractional
    ''' values pass through unchanged.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Community Control (pg 118) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="CommunityControlDays")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Community Control (pg 118) in Days")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property CommunityControlDays() As Decimal
        Get
            ' The getter returns the backing field with no conversion or check, so a read gives
            ' back exactly the last Decimal the setter stored, including a negative or fractional
            ' length.
            Return _CommunityControlDays
        End Get
        Set(ByVal value As Decimal)
            ' Decimal comparison ignores scale, so assigning 30.00 over a stored 30 is not a
            ' change. Nothing is recorded, no event fires, and the field keeps 30.
            If _CommunityControlDays <> value Then
                ' ValueChanged must run before the assignment below, because only then does the
                ' field still hold the previous value.
                ValueChanged("CommunityControlDays", _CommunityControlDays, value)
                ' If ValueChanged throws, this assignment is skipped and the field keeps its old
                ' value. No rounding happens on the way in, so 12.345 days stays 12.345 in the
                ' field, whatever scale the decimal column has.
                _CommunityControlDays = value
                ' Only the event is gated by _bSuppressDirty; ValueChanged above has already run
                ' either way. The event comes after the store, so a handler that reads the
                ' property sees the new value.
                If Not _bSuppressDirty Then RaiseEvent CommunityControlDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 50 checked in the setter matches MaxLength in this attribute, so change both together.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DLActionCode")> _
    <System.ComponentModel.Description("Drivers Licensce Action Code: (See tblLookup->DLAction) Ie. 0 - NO ACTION, 1 - SUSPENSION, 2 - REVOCATION, N - NO ACTION, 3 - REV - MAND, 4 - REVOKE MAT, ")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property DLActionCode() As String
        Get
            ' The setter only ever stores trimmed text, so a read returns "2" after "2 " was
            ' assigned. If the field holds Nothing, it keeps holding Nothing until a non-empty
            ' value arrives, because assigning Nothing or "" over it compares as equal and skips
            ' the setter body.
            Return _DLActionCode
        End Get
        Set(ByVal value As String)
            ' Under VB string rules Nothing and "" compare equal, so moving between them counts as
            ' no change. The comparison uses the raw value, so assigning "2 " over a stored "2" is
            ' treated as a change: it is recorded and signalled even though the trimmed value
            ' stored is still "2".
            If _DLActionCode <> value Then
                ' Nothing reaches this line only when the stored code is non-empty. Without it,
                ' value.Length and value.Trim would fail with a NullReferenceException. With it,
                ' clearing "2" by assigning Nothing stores "" and not Nothing.
                If value Is Nothing Then value = String.Empty
                ' The limit applies before trimming. 48 characters plus 3 trailing spaces (51)
                ' throws even though the trimmed text would fit. On a throw the field, the change
                ' record and the event are all left as they were.
                If value.Length > 50 Then
                    ' GetCurrentMethod here is the property's setter, so the name passed reads
                    ' set_DLActionCode.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ' The untrimmed value is recorded here while the trimmed one is stored, so the
                    ' recorded new value can differ from the field by surrounding white space.
                    ValueChanged("DLActionCode", _DLActionCode, value)
                    ' String.Trim with no arguments strips all leading and trailing white space,
                    ' including tabs and line breaks, and leaves inner spaces alone. Assigning "
                    ' " over "2" therefore counts as a change and leaves an empty field, while "N
                    ' A" keeps its middle space.
                    _DLActionCode = value.Trim
                End If
                ' Reached only when the length check passed, since the throw leaves the setter.
                If Not _bSuppressDirty Then RaiseEvent DLActionCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The 50 in the setter matches MaxLength here.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Code for LicenseSuspended Code (If applicable)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseSuspendedCode")> _
    <System.ComponentModel.Description("Code for LicenseSuspended Code (If applicable)")> _
   <System.ComponentModel.Category("Database Fields")> Public Overridable Property LicenseSuspendedCode() As String
        Get
            ' As with DLActionCode, this returns trimmed text. It can be Nothing only if the field
            ' started that way and no non-empty value has been assigned since.
            Return _LicenseSuspendedCode
        End Get
        Set(ByVal value As String)
            ' Same rules as DLActionCode: raw comparison, a 50-character limit checked before
            ' trimming, the untrimmed value recorded and the trimmed value stored.
            If _LicenseSuspendedCode <> value Then
                ' This matters only when the stored code is non-empty. Clearing such a code with
                ' Nothing leaves "" in the field.
                If value Is Nothing Then value = String.Empty
                ' For example, 50 letters pass and 50 letters plus one trailing space (51) throw.
                ' Forty-nine letters plus one space pass and are stored as 49 characters.
                If value.Length > 50 Then
                    ' The exception receives the untrimmed value and the limit 50. ValueChanged,
                    ' the store and the event are all skipped because the throw leaves the setter.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ' ValueChanged gets the stored text as the old value and the raw assignment as
                    ' the new one. With "S" stored and " S" assigned, it sees "S" and " S",
                    ' although the field reads "S" afterward.
                    ValueChanged("LicenseSuspendedCode", _LicenseSuspendedCode, value)
                    ' Storing the trimmed copy means padded text never matches the field.
                    ' Assigning " S" twice in a row therefore passes the change check both times,
                    ' and ValueChanged and the event run twice although the field stays "S".
                    _LicenseSuspendedCode = value.Trim
                End If
                ' RaiseEvent runs its handlers synchronously before the setter returns. If a
                ' handler assigns the stored value back, the setter finds it equal to the field
                ' and does nothing, so an unchanged value cannot start a loop.
                If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Years, months and days are three separate fields. Nothing here combines or normalizes them,
    ''' so 0 years and 14 months stays as given rather than becoming 1 year and 2 months.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedYears")> _
    <System.ComponentModel.Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Years")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property LicenseSuspendedYears() As Decimal
        Get
            ' Returns only the years part as stored. No member in this file adds it to the months
            ' and days parts.
            Return _LicenseSuspendedYears
        End Get
        Set(ByVal value As Decimal)
            ' Same compare, record, store and signal order as CommunityControlDays. Decimal scale
            ' is ignored in the comparison.
            If _LicenseSuspendedYears <> value Then
                ' Because the field is passed before the store, assigning half a year over a
                ' stored 1 hands ValueChanged an old 1 and a new 1.5.
                ValueChanged("LicenseSuspendedYears", _LicenseSuspendedYears, value)
                ' Fractions are kept, so 1.5 years stays 1.5 and is not split into 1 year and 6
                ' months.
                _LicenseSuspendedYears = value
                ' The event covers this part alone. Changing years, months and days one after
                ' another raises three separate events, one for each property, as long as each new
                ' value differs and suppression is off.
                If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedYearsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not limited to 0 to 11. Any Decimal, including fractions, is accepted.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedMonths")> _
   <System.ComponentModel.Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Months")> _
   <System.ComponentModel.Category("Database Fields")> Public Overridable Property LicenseSuspendedMonths() As Decimal
        Get
            ' Returns the months part as given, so a stored 14 reads back as 14.
            Return _LicenseSuspendedMonths
        End Get
        Set(ByVal value As Decimal)
            ' The setter only tests for inequality, so a negative value such as -1 passes this
            ' check like any other.
            If _LicenseSuspendedMonths <> value Then
                ' As with the years part, the old and new month counts reach ValueChanged before
                ' the field is overwritten.
                ValueChanged("LicenseSuspendedMonths", _LicenseSuspendedMonths, value)
                ' Nothing carries over into LicenseSuspendedYears, so storing 24 months leaves the
                ' years field untouched.
                _LicenseSuspendedMonths = value
                ' While _bSuppressDirty is set, the change still goes through ValueChanged and the
                ' store, but no handler is notified.
                If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedMonthsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not limited to a month's length. Any Decimal, including fractions, is accepted.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days", MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, ColumnName:="LicenseSuspendedDays")> _
   <System.ComponentModel.Description("OBTS Data Element: Length of Time the Defendant's/Juvenile's Drivers License Suspended/Revoked (pg 119) in Days")> _
   <System.ComponentModel.Category("Database Fields")> Public Overridable Property LicenseSuspendedDays() As Decimal
        Get
            ' Returns the days part as stored, independent of the other two parts.
            Return _LicenseSuspendedDays
        End Get
        Set(ByVal value As Decimal)
            ' Assigning 0 over a stored 0 is no change, so clearing a part that is already zero
            ' raises nothing.
            If _LicenseSuspendedDays <> value Then
                ' A failure inside ValueChanged leaves the days field unchanged, since the store
                ' comes after this call.
                ValueChanged("LicenseSuspendedDays", _LicenseSuspendedDays, value)
                ' Nothing is checked against a month's length and nothing carries over, so storing
                ' 45 days leaves the months and years fields alone.
                _LicenseSuspendedDays = value
                ' The store above comes before the event, so a handler that reads
                ' LicenseSuspendedDays sees the new count.
                If Not _bSuppressDirty Then RaiseEvent LicenseSuspendedDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This attribute gives no default expression, unlike the decimal and money columns, which
    ''' carry ((0)).
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the DL was collected in court.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="LicenseReceivedByCourt")> _
    <System.ComponentModel.Description("Flag to indicate whether or not the DL was collected in court.")> _
   <System.ComponentModel.Category("Database Fields")> Public Overridable Property LicenseReceivedByCourt() As Boolean
        Get
            ' The property has only True and False. It has no third state for a flag that was
            ' never recorded.
            Return _LicenseReceivedByCourt
        End Get
        Set(ByVal value As Boolean)
            ' Only a real flip counts as a change, so assigning the same flag again records and
            ' raises nothing.
            If _LicenseReceivedByCourt <> value Then
                ' The check above passes only on a flip, so the old flag handed to ValueChanged is
                ' always the opposite of value.
                ValueChanged("LicenseReceivedByCourt", _LicenseReceivedByCourt, value)
                ' A failure in ValueChanged skips this store and leaves the flag as it was.
                _LicenseReceivedByCourt = value
                ' Each real flip raises one event. Setting True and then False again raises two
                ' events and ends where it started.
                If Not _bSuppressDirty Then RaiseEvent LicenseReceivedByCourtChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DbType.Currency matches the SQL Server money type named in NativeType, which keeps four
    ''' decimal places. The setter does not round to that, so 10.12345 is held whole in the field.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Fine (pg 120)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FineAmount")> _
   <System.ComponentModel.Description("OBTS Data Element: Fine (pg 120)")> _
   <System.ComponentModel.Category("Database Fields")> Public Overridable Property FineAmount() As Decimal
        Get
            ' Returns the amount as stored, with no rounding or formatting applied.
            Return _FineAmount
        End Get
        Set(ByVal value As Decimal)
            ' Scale is ignored here too, so 100.00 over a stored 100 is no change and nothing is
            ' recorded.
            If _FineAmount <> value Then
                ' No sign check runs first, so a negative fine reaches ValueChanged and the field
                ' like any other amount.
                ValueChanged("FineAmount", _FineAmount, value)
                ' The field takes the value exactly as assigned, so any rounding to the column's
                ' four places is not done by this setter.
                _FineAmount = value
                ' The new amount is already stored when handlers run, so a handler that reads
                ' FineAmount sees it.
                If Not _bSuppressDirty Then RaiseEvent FineAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is built like FineAmount: a money column behind a Decimal property, with no
    ''' rounding or sign rule in the setter.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Court Cost (pg 121)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CourtCostAmount")> _
 <System.ComponentModel.Description("OBTS Data Element: Court Cost (pg 121)")> _
 <System.ComponentModel.Category("Database Fields")> Public Overridable Property CourtCostAmount() As Decimal
        Get
            ' Returns the stored cost unchanged.
            Return _CourtCostAmount
        End Get
        Set(ByVal value As Decimal)
            ' Same rule as FineAmount: equal amounts of a different scale are no change.
            If _CourtCostAmount <> value Then
                ' For example, moving from 0 to 75.50 passes old 0 and new 75.50 to ValueChanged
                ' before the field changes.
                ValueChanged("CourtCostAmount", _CourtCostAmount, value)
                ' FineAmount, CourtCostAmount and RestitutionAmount are stored separately, and no
                ' member here keeps a total of the three.
                _CourtCostAmount = value
                ' Only a real change in amount reaches this line, so re-entering the same figure
                ' in any scale raises nothing.
                If Not _bSuppressDirty Then RaiseEvent CourtCostAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same column shape as FineAmount and CourtCostAmount.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element: Restitution (pg 122)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="RestitutionAmount")> _
 <System.ComponentModel.Description("OBTS Data Element: Restitution (pg 122)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property RestitutionAmount() As Decimal
        Get
            ' Returns the stored restitution amount as is.
            Return _RestitutionAmount
        End Get
        Set(ByVal value As Decimal)
            ' Same rule as FineAmount: equal amounts of a different scale are no change.
            If _RestitutionAmount <> value Then
                ' A negative or fractional amount reaches ValueChanged unchecked, as with the
                ' other two money properties.
                ValueChanged("RestitutionAmount", _RestitutionAmount, value)
                ' A failure in ValueChanged skips this store and leaves the previous amount in
                ' place.
                _RestitutionAmount = value
                ' The event is raised only after the store, and only while _bSuppressDirty is
                ' False.
                If Not _bSuppressDirty Then RaiseEvent RestitutionAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The five provision slots are independent. Nothing here keeps them ordered, unique or packed,
    ''' so the same text may sit in two slots and a blank slot may come before a filled one.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision1")> _
 <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 1 (May be replaced with new table)")> _
 <System.ComponentModel.Category("Database Fields")> Public Overridable Property SentenceProvision1() As String
        Get
            ' Returns the slot's trimmed text. A slot cleared through the setter reads back as "".
            Return _SentenceProvision1
        End Get
        Set(ByVal value As String)
            ' Same rules as DLActionCode: raw comparison, a 50-character limit checked before
            ' trimming, the untrimmed value recorded and the trimmed value stored.
            If _SentenceProvision1 <> value Then
                ' This runs only when the slot holds text, so clearing a filled slot with Nothing
                ' stores "".
                If value Is Nothing Then value = String.Empty
                ' A value of exactly 50 characters passes, because the test is strictly greater
                ' than 50.
                If value.Length > 50 Then
                    ' The exception receives the raw value, so its reported length includes any
                    ' padding that trimming would have removed.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ' Each slot passes its own property name. The same text set in two slots
                    ' therefore reaches ValueChanged under two different names.
                    ValueChanged("SentenceProvision1", _SentenceProvision1, value)
                    ' Assigning "  abc  " here stores "abc". A second assignment of "  abc  "
                    ' counts as a change again, because the comparison is against the trimmed
                    ' field.
                    _SentenceProvision1 = value.Trim
                End If
                ' This is reached only after a successful store, so handlers never run for a
                ' rejected value.
                If Not _bSuppressDirty Then RaiseEvent SentenceProvision1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 2 has the same column shape as slot 1: varchar, 50 characters and no default
    ''' expression.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision2")> _
 <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 2 (May be replaced with new table)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property SentenceProvision2() As String
        Get
            ' Returns slot 2 alone. It is not compacted with the other slots.
            Return _SentenceProvision2
        End Get
        Set(ByVal value As String)
            ' Same rules as SentenceProvision1.
            If _SentenceProvision2 <> value Then
                ' Clearing slot 2 with Nothing stores "" and leaves slots 1 and 3 as they were.
                If value Is Nothing Then value = String.Empty
                ' The same strict limit applies: 50 characters pass and 51 throw.
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ' ValueChanged receives the name SentenceProvision2, which keeps this slot's
                    ' change apart from a change to slot 1.
                    ValueChanged("SentenceProvision2", _SentenceProvision2, value)
                    ' Only this slot's field is written. The other four slots are not read or
                    ' changed.
                    _SentenceProvision2 = value.Trim
                End If
                ' A change here raises SentenceProvision2Changed only, not the events of the other
                ' slots.
                If Not _bSuppressDirty Then RaiseEvent SentenceProvision2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 3 has the same column shape as slots 1 and 2.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision3")> _
 <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 3 (May be replaced with new table)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property SentenceProvision3() As String
        Get
            ' Returns slot 3 alone.
            Return _SentenceProvision3
        End Get
        Set(ByVal value As String)
            ' Same rules as SentenceProvision1.
            If _SentenceProvision3 <> value Then
                ' Nothing becomes "" only when slot 3 currently holds text.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    ' A rejected value leaves slot 3, ValueChanged and the event untouched.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("SentenceProvision3", _SentenceProvision3, value)
                    ' A blank assignment such as "  " stores "" in this slot even when slot 4 is
                    ' filled, so a gap can sit between filled slots.
                    _SentenceProvision3 = value.Trim
                End If
                ' This raises SentenceProvision3Changed only.
                If Not _bSuppressDirty Then RaiseEvent SentenceProvision3Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Slot 4 has the same column shape as the other provision slots.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision4")> _
   <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 4 (May be replaced with new table)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property SentenceProvision4() As String
        Get
            ' Returns slot 4 alone.
            Return _SentenceProvision4
        End Get
        Set(ByVal value As String)
            ' Same rules as SentenceProvision1.
            If _SentenceProvision4 <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    ' The exception reports the raw value and 50 for this slot too.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("SentenceProvision4", _SentenceProvision4, value)
                    ' The same text may already sit in another slot; nothing here checks for that.
                    _SentenceProvision4 = value.Trim
                End If
                If Not _bSuppressDirty Then RaiseEvent SentenceProvision4Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Slot 5 is the last provision slot, with the same column shape as the rest.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceProvision5")> _
 <System.ComponentModel.Description("OBTS Data Element: Sentence Provisions (pg 123) Slot 5 (May be replaced with new table)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property SentenceProvision5() As String
        Get
            ' Returns slot 5 alone.
            Return _SentenceProvision5
        End Get
        Set(ByVal value As String)
            ' Same rules as SentenceProvision1.
            If _SentenceProvision5 <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    ' As in the other slots, the throw leaves the setter before ValueChanged runs.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("SentenceProvision5", _SentenceProvision5, value)
                    ' Filling slot 5 while slots 1 to 4 are empty is accepted as is.
                    _SentenceProvision5 = value.Trim
                End If
                ' This raises SentenceProvision5Changed only.
                If Not _bSuppressDirty Then RaiseEvent SentenceProvision5Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whatever the description lists, the setter only limits the length to 50 characters. It does
    ''' not check the text against any list of codes.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision1")> _
    <System.ComponentModel.Description("OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 1 (May be replaced with new table)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property SpecialSentenceProvision1() As String
        Get
            ' Returns the trimmed special provision text as stored.
            Return _SpecialSentenceProvision1
        End Get
        Set(ByVal value As String)
            ' Same rules as DLActionCode: raw comparison, a 50-character limit checked before
            ' trimming, the untrimmed value recorded and the trimmed value stored.
            If _SpecialSentenceProvision1 <> value Then
                ' Clearing a filled special provision with Nothing stores "".
                If value Is Nothing Then value = String.Empty
                ' The setter limits length only, so one letter or 50 characters of free text are
                ' both accepted.
                If value.Length > 50 Then
                    ' The exception receives the untrimmed value and the limit 50.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ' ValueChanged receives the raw assignment, which may still carry the padding
                    ' that the next line strips.
                    ValueChanged("SpecialSentenceProvision1", _SpecialSentenceProvision1, value)
                    ' The stored text is trimmed but not otherwise changed or checked against any
                    ' code list.
                    _SpecialSentenceProvision1 = value.Trim
                End If
                ' This is reached only when the length check passed.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of slot 1. Nothing here stops the same text from being stored in both slots.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:=" OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpecialSentenceProvision2")> _
    <System.ComponentModel.Description(" OBTS Data Element: Special Sentence Provisions (pg 126) F - Firearms Offense (section 775.087, FS.), Y - Youthful Offender Act (section 958.04, FS.), M - Capital Offense ,R - Resentencing, D - Defendant is hereby sentenced as a Mentally Disordered Sex Offender.  (Repealed 1989)., G - Defendant/Juvenile sentenced under Sentencing Guidelines., C - Controlled Substance Within 1,000 Feet of School, S - Short-Barreled Rifle, Shotgun, Machine Gun, E - Continuing Criminal Enterprise, P - Prison Credit, L - Law Enforcement Protection Act, T - Defendant is not to be allowed to earn gain time.  (Repealed 10/01/86)., J - Junny-Rios-Martinez, Jr. Act of 1992., O - Unlawful Taking, Possession or Use of Law Enforcement Officer's firearm provided for a three-year minimum service prior to release in accordance with section 775.0875, FS.  (Repealed effective with offenses dated 01/01/94 or after)., A - Assault or Battery on Person 65 years of age or older specifies a three-year minimum sentence in accordance with section 784.08, FS.  (Repealed effective with offenses dated 01/01/94 or after)., W - Making, Throwing a Destructive Device, B - Planting of ""Hoax Bomb"" requires a minimum time served of three years in accordance with section 790.165, FS.  (Repealed effective with offenses dated 01/01/94 or after), K - Dealing in Drugs within 200 feet of Certain Public Areas prohibits any gain time or eligibility of parole during service of any sentence imposed.  (Repealed effective for offenses dated 01/01/94 or after).  Not applicable for Juvenile cases., Q - Evidencing prejudice while committing offense; enhanced penalties in accordance with section 775.085, FS., U - Wearing mask while committing offense; enhanced penalties in accordance with section 77 Slot 2 (May be replaced with new table)")> _
    <System.ComponentModel.Category("Database Fields")> Public Overridable Property SpecialSentenceProvision2() As String
        Get
            ' Returns slot 2 of the special provisions, independent of slot 1.
            Return _SpecialSentenceProvision2
        End Get
        Set(ByVal value As String)
            ' Same rules as SpecialSentenceProvision1.
            If _SpecialSentenceProvision2 <> value Then
                ' Nothing becomes "" only when this slot currently holds text.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    ' A value over 50 characters throws here, and slot 2 keeps its previous text.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ' The name SpecialSentenceProvision2 keeps this change apart from one made to
                    ' slot 1 with the same text.
                    ValueChanged("SpecialSentenceProvision2", _SpecialSentenceProvision2, value)
                    ' The same code can already sit in slot 1; the store goes ahead anyway.
                    _SpecialSentenceProvision2 = value.Trim
                End If
                ' As in every other setter in this class, the event follows the store and is
                ' skipped only while _bSuppressDirty is True.
                If Not _bSuppressDirty Then RaiseEvent SpecialSentenceProvision2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region


    '//Events
#Region "Events"
#End Region


End Class
