' Declares the prosecutor-phase and court-phase charge columns of cBaseCaseCharge as overridable
' properties. Each property carries DBColumn metadata (column name, database type, length limit,
' default, OBTS flag) plus Category and Description attributes that group and label it in a
' property grid. Every setter runs the same steps: it leaves if the new value equals the stored
' one; for strings it turns Nothing into an empty string and rejects text over the column limit;
' it reports old and new value through ValueChanged; it stores the value, trimming strings; and it
' raises the property's Changed event unless _bSuppressDirty is set. No setter reads or writes
' another property's field, so the properties can be assigned in any order.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Reflection
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

Imports FENRIZA.Constants

''' <summary>
''' This is the PARTIAL base class for the ccasecharge business class.
''' </summary>
Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

#Region " Public Properties "

    ''' <summary>
    ''' The MaxLength of 50 in this attribute and the 50 in the setter's length check are separate
    ''' literals. Changing the column width means changing both, or the metadata and the runtime
    ''' check will disagree. The Description attribute repeats the DBColumn description word for
    ''' word, so the two texts must also be edited together.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Status (Prosecutor Phase) (pg 61) S = Same, E = New, R = Reduced, A= Amended, N= N/A, I = Initiated by Prosecutor", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProsecutorChargeStatus")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Status (Prosecutor Phase) (pg 61) S = Same, E = New, R = Reduced, A= Amended, N= N/A, I = Initiated by Prosecutor")>
    Public Overridable Property ProsecutorChargeStatus() As String
        Get
            ' Returns the stored, trimmed text rather than the raw text that was assigned. After
            ' assigning "  S  ", this returns "S".
            Return _ProsecutorChargeStatus
        End Get
        Set(ByVal value As String)
            ' The change test runs before Nothing is normalized and before trimming. Visual
            ' Basic's string <> treats Nothing and an empty string as equal, so assigning Nothing
            ' over an empty value does nothing: no ValueChanged call and no event.
            If _ProsecutorChargeStatus <> value Then
                If value Is Nothing Then value = String.Empty
                ' The limit is checked on the untrimmed text. 48 characters plus 3 trailing
                ' spaces is 51 and throws, even though only 48 would be stored. A Nothing
                ' value that gets this far, because the stored value is not empty, is measured
                ' here as an empty string. Inside a setter GetCurrentMethod.Name gives
                ' "set_ProsecutorChargeStatus", not the bare property name.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed value while the field gets the trimmed one,
                ' so the two can differ: "S " is reported but "S" is stored. Because the next
                ' comparison is against the trimmed field, assigning "S " again still counts as a
                ' change and is reported again.
                ValueChanged("ProsecutorChargeStatus", _ProsecutorChargeStatus, value)
                ' The field is assigned before the event is raised, so a handler that reads
                ' ProsecutorChargeStatus sees the new, trimmed value.
                _ProsecutorChargeStatus = value.Trim
                ' _bSuppressDirty gates only the event. By this point ValueChanged has already run
                ' and the field has already changed, whatever the flag holds.
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeStatusChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The letter codes in the description are for readers only. The setter accepts any text up to
    ''' 50 characters and never checks it against the listed letters, and the same holds for every
    ''' coded column here.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Drug Type (pg 69)  H - Hallucinogen, E - Heroin, O - Opium or Derivative, C - Cocaine, S - Syntyetic, P - Equipment/Paraphernalia, M - Marijuana, A - Amphetamine, B - Barbituate, U - Unknown, Z - Other, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProsecutorDrugType")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Drug Type (pg 69)  H - Hallucinogen, E - Heroin, O - Opium or Derivative, C - Cocaine, S - Syntyetic, P - Equipment/Paraphernalia, M - Marijuana, A - Amphetamine, B - Barbituate, U - Unknown, Z - Other, N - N/A")>
    Public Overridable Property ProsecutorDrugType() As String
        Get
            Return _ProsecutorDrugType
        End Get
        Set(ByVal value As String)
            If _ProsecutorDrugType <> value Then
                If value Is Nothing Then value = String.Empty
                ' The length check throws before ValueChanged runs. A rejected value therefore
                ' leaves the field, the change report and the event untouched, and the exception
                ' carries the table name from GetTableName.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorDrugType", _ProsecutorDrugType, value)
                ' Trim strips only leading and trailing white space, so inner spaces survive: "  Z
                ' " becomes "Z", while "Z Z" stays as it is.
                _ProsecutorDrugType = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorDrugTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The weapon codes are two-digit text kept in a varchar, so "01" keeps its leading zero. A
    ''' caller that passes "1" stores "1", which string comparison treats as a different value from
    ''' "01".
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Weapons (pg 72) 01 - Handgun, 02 - Rifle, 03 - Shotgun, 04 - Firearm, 05 - Knife/Cutting Instrument, 06 - Blunt Object, 07 - Hands, Fist, Feet, Etc, 08 - Poison, 09 - Explosive, 10 - Fire/Incendiary, 11 - Threat/Intimidation, 12 - Simulated Weapon, 13 - Drugs, 88 - Unknown, 99 - Other, 00 - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProsecutorChargeWeapons")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Weapons (pg 72) 01 - Handgun, 02 - Rifle, 03 - Shotgun, 04 - Firearm, 05 - Knife/Cutting Instrument, 06 - Blunt Object, 07 - Hands, Fist, Feet, Etc, 08 - Poison, 09 - Explosive, 10 - Fire/Incendiary, 11 - Threat/Intimidation, 12 - Simulated Weapon, 13 - Drugs, 88 - Unknown, 99 - Other, 00 - N/A")>
    Public Overridable Property ProsecutorChargeWeapons() As String
        Get
            Return _ProsecutorChargeWeapons
        End Get
        Set(ByVal value As String)
            If _ProsecutorChargeWeapons <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' If ValueChanged throws, the assignment and the event after it are skipped, and
                ' the field keeps its old value.
                ValueChanged("ProsecutorChargeWeapons", _ProsecutorChargeWeapons, value)
                _ProsecutorChargeWeapons = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeWeaponsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description ties these codes to the amount field, but the setter never reads or checks
    ''' ProsecutorChargeAmount or ProsecutorChargeUnit. Keeping range, amount and unit consistent is
    ''' left to the caller.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Range (pg 73)  E - Equal to vlaue indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProsecutorChargeRange")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Range (pg 73)  E - Equal to vlaue indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A")>
    Public Overridable Property ProsecutorChargeRange() As String
        Get
            Return _ProsecutorChargeRange
        End Get
        Set(ByVal value As String)
            If _ProsecutorChargeRange <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorChargeRange", _ProsecutorChargeRange, value)
                _ProsecutorChargeRange = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeRangeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal is a value type, so this setter has no Nothing case and no length check. The
    ''' MaxLength of 8 on this column, and on the datetime and int columns, is used by none of the
    ''' setters here.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Amount (pg 74)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="ProsecutorChargeAmount")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Amount (pg 74)")>
    Public Overridable Property ProsecutorChargeAmount() As Decimal
        Get
            Return _ProsecutorChargeAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value and ignores scale, so 5D and 5.00D are
            ' equal. Assigning 5.00 over a stored 5 is therefore not a change, and the stored
            ' value keeps its original scale.
            If _ProsecutorChargeAmount <> value Then
                ValueChanged("ProsecutorChargeAmount", _ProsecutorChargeAmount, value)
                ' The value is stored as passed, with no rounding and no sign check.
                _ProsecutorChargeAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the range column, the unit code is stored without reference to the amount. "M" or "B"
    ''' does not rescale ProsecutorChargeAmount.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Unit (pg 75) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProsecutorChargeUnit")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Unit (pg 75) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A")>
    Public Overridable Property ProsecutorChargeUnit() As String
        Get
            Return _ProsecutorChargeUnit
        End Get
        Set(ByVal value As String)
            If _ProsecutorChargeUnit <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorChargeUnit", _ProsecutorChargeUnit, value)
                _ProsecutorChargeUnit = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeUnitChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so no Nothing handling is needed. Its DefaultValue is an empty
    ''' string, whereas the numeric columns use "((0))".
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Prosecutor Filing Date - Unit (pg 77)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="ProsecutorFileDate")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Prosecutor Filing Date - Unit (pg 77)")>
    Public Overridable Property ProsecutorFileDate() As DateTime
        Get
            Return _ProsecutorFileDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime <> compares ticks only, so time of day matters and Kind does not. Moving a
            ' value from midnight to one second past counts as a change, but the same instant with
            ' a different Kind does not.
            If _ProsecutorFileDate <> value Then
                ValueChanged("ProsecutorFileDate", _ProsecutorFileDate, value)
                _ProsecutorFileDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorFileDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' No setter compares this date with ProsecutorFileDate. A final decision date earlier than the
    ''' filing date is stored as given.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Prosecutor Final Decision Date - Unit (pg 78)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="ProsecutorFinalDecisionDate")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Prosecutor Final Decision Date - Unit (pg 78)")>
    Public Overridable Property ProsecutorFinalDecisionDate() As DateTime
        Get
            Return _ProsecutorFinalDecisionDate
        End Get
        Set(ByVal value As DateTime)
            If _ProsecutorFinalDecisionDate <> value Then
                ValueChanged("ProsecutorFinalDecisionDate", _ProsecutorFinalDecisionDate, value)
                _ProsecutorFinalDecisionDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorFinalDecisionDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Some codes in this description are two letters, such as "PF" or "NJ"; all of them fit well
    ''' inside the 50-character limit checked by the setter.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Prosecutor Final Decision - Unit (pg 79) S - Speedy Trial, L- Dropped/Abandoned, J - No Bill, Q - Waived for Adult Court, F - Administratively Dismissed, P - Pre-Trial Diversion, Z - No Action, R - Transferred to Another Court, O - Nolle Prosequi, C - Consolidated, N - Filed (Found in Bay data but not in OBTS Data Element Dictionary:  DP - Direct Petition, NI - No Information Filed, NJ - Non-Judicial Sanctions, NP - No Petition, PF - Petition Filed)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="ProsecutorFinalAction")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Prosecutor Final Decision - Unit (pg 79) S - Speedy Trial, L- Dropped/Abandoned, J - No Bill, Q - Waived for Adult Court, F - Administratively Dismissed, P - Pre-Trial Diversion, Z - No Action, R - Transferred to Another Court, O - Nolle Prosequi, C - Consolidated, N - Filed (Found in Bay data but not in OBTS Data Element Dictionary:  DP - Direct Petition, NI - No Information Filed, NJ - Non-Judicial Sanctions, NP - No Petition, PF - Petition Filed)")>
    Public Overridable Property ProsecutorFinalAction() As String
        Get
            Return _ProsecutorFinalAction
        End Get
        Set(ByVal value As String)
            If _ProsecutorFinalAction <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorFinalAction", _ProsecutorFinalAction, value)
                ' Trimming here means " N" and "N" end up as the same stored code, although the
                ' first assignment is reported to ValueChanged with its leading space.
                _ProsecutorFinalAction = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorFinalActionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' OBTS:=False marks this as a non-OBTS column in the metadata only; the setter behaves exactly
    ''' like the OBTS ones. The lookup group named in the description is not consulted here.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The code for the deferment type from tblLookup.LookupGroup = 'DefermentType'", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorDefermentType")>
    <Category("Database Fields")>
    <Description("The code for the deferment type from tblLookup.LookupGroup = 'DefermentType'")>
    Public Overridable Property ProsecutorDefermentType() As String
        Get
            Return _ProsecutorDefermentType
        End Get
        Set(ByVal value As String)
            If _ProsecutorDefermentType <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorDefermentType", _ProsecutorDefermentType, value)
                ' Any text of 50 characters or fewer is stored, whether or not it is a code in the
                ' DefermentType lookup group.
                _ProsecutorDefermentType = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorDefermentTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The deferment date is independent of ProsecutorDefermentType. Clearing the type leaves the
    ''' date as it was, and the reverse is also true.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date of the deferment", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ProsecutorDefermentDate")>
    <Category("Database Fields")>
    <Description("The date of the deferment")>
    Public Overridable Property ProsecutorDefermentDate() As DateTime
        Get
            Return _ProsecutorDefermentDate
        End Get
        Set(ByVal value As DateTime)
            ' Like the other DateTime setters, this one accepts any DateTime value without a range
            ' check before reporting and storing it.
            If _ProsecutorDefermentDate <> value Then
                ValueChanged("ProsecutorDefermentDate", _ProsecutorDefermentDate, value)
                _ProsecutorDefermentDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorDefermentDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the one column in this group with a 255 limit, and both the attribute and the setter
    ''' use 255. The check is strictly greater-than, so exactly 255 characters are accepted and 256
    ''' throw.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined charge description for prosecutor phase", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorStatuteDescription")>
    <Category("Database Fields")>
    <Description("User defined charge description for prosecutor phase")>
    Public Overridable Property ProsecutorStatuteDescription() As String
        Get
            Return _ProsecutorStatuteDescription
        End Get
        Set(ByVal value As String)
            If _ProsecutorStatuteDescription <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorStatuteDescription", _ProsecutorStatuteDescription, value)
                ' Free user text keeps its inner spacing and line breaks, because Trim removes
                ' white space only at the two ends.
                _ProsecutorStatuteDescription = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorStatuteDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Level, degree, general offense character and offense activity follow the same 50-character,
    ''' trim-on-store rule. Each is stored independently, with no cross-check between them.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge level for prosecutor phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorChargeLevel")>
    <Category("Database Fields")>
    <Description("Charge level for prosecutor phase.")>
    Public Overridable Property ProsecutorChargeLevel() As String
        Get
            Return _ProsecutorChargeLevel
        End Get
        Set(ByVal value As String)
            If _ProsecutorChargeLevel <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorChargeLevel", _ProsecutorChargeLevel, value)
                ' An all-blank value such as "   " passes the change test against "" and the
                ' length check, then is stored as an empty string after Trim.
                _ProsecutorChargeLevel = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeLevelChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge Degree for prosecutor phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorChargeDegree")>
    <Category("Database Fields")>
    <Description("Charge Degree for prosecutor phase.")>
    Public Overridable Property ProsecutorChargeDegree() As String
        Get
            Return _ProsecutorChargeDegree
        End Get
        Set(ByVal value As String)
            If _ProsecutorChargeDegree <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorChargeDegree", _ProsecutorChargeDegree, value)
                _ProsecutorChargeDegree = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorChargeDegreeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The change test compares the raw new value with the trimmed stored value, so re-assigning
    ''' text that differs only in trailing spaces still triggers ValueChanged and the event.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="General offense character for prosecutor phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorGeneralOffenseCharacter")>
    <Category("Database Fields")>
    <Description("General offense character for prosecutor phase.")>
    Public Overridable Property ProsecutorGeneralOffenseCharacter() As String
        Get
            Return _ProsecutorGeneralOffenseCharacter
        End Get
        Set(ByVal value As String)
            If _ProsecutorGeneralOffenseCharacter <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorGeneralOffenseCharacter", _ProsecutorGeneralOffenseCharacter, value)
                _ProsecutorGeneralOffenseCharacter = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorGeneralOffenseCharacterChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description text is carried into both attributes unchanged, spelling included, so a
    ''' property grid shows it exactly as written.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense activitiy for prosecutor phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProsecutorOffenseActivity")>
    <Category("Database Fields")>
    <Description("Offense activitiy for prosecutor phase.")>
    Public Overridable Property ProsecutorOffenseActivity() As String
        Get
            Return _ProsecutorOffenseActivity
        End Get
        Set(ByVal value As String)
            If _ProsecutorOffenseActivity <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("ProsecutorOffenseActivity", _ProsecutorOffenseActivity, value)
                _ProsecutorOffenseActivity = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorOffenseActivityChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Int32 column with database default "((0))". The setter stores any Int32 as given, and
    ''' zero is a value like any other.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sequence Number (pg 4)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="CourtSequenceNumber")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Sequence Number (pg 4)")>
    Public Overridable Property CourtSequenceNumber() As Int32
        Get
            Return _CourtSequenceNumber
        End Get
        Set(ByVal value As Int32)
            ' Integer comparison is exact, so assigning the current number again is a no-op with
            ' no change report.
            If _CourtSequenceNumber <> value Then
                ValueChanged("CourtSequenceNumber", _CourtSequenceNumber, value)
                _CourtSequenceNumber = value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtSequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per its description, this value links to tblStatute by StatuteID. The setter stores only the
    ''' number and does not look the statute up, so a valid link depends on the caller.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link sentencing statute violation to charge record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="CourtStatuteID", Unsigned:=True)>
    <Category("Database Fields")>
    <Description("StatuteID from tblStatute to link sentencing statute violation to charge record.")>
    Public Overridable Property CourtStatuteID() As Int32
        Get
            Return _CourtStatuteID
        End Get
        Set(ByVal value As Int32)
            If _CourtStatuteID <> value Then
                If value < 0 Then
                End If
                ValueChanged("CourtStatuteID", _CourtStatuteID, value)
                _CourtStatuteID = value
                If Not _bSuppressDirty Then
                    ' As with the other setters, the event fires only after the new ID is in the
                    ' field, and only when _bSuppressDirty is false.
                    RaiseEvent CourtStatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the prosecutor-phase status description, this one lists no "I" code. Neither setter
    ''' checks codes, so the difference exists only in the metadata text.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Status (Court Phase) (pg 82) S - Same, E- New, R - Reduced, A - Amended, N - Not Applicable", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtChargeStatus")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Status (Court Phase) (pg 82) S - Same, E- New, R - Reduced, A - Amended, N - Not Applicable")>
    Public Overridable Property CourtChargeStatus() As String
        Get
            Return _CourtChargeStatus
        End Get
        Set(ByVal value As String)
            If _CourtChargeStatus <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CourtChargeStatus", _CourtChargeStatus, value)
                ' The court-phase status is stored separately from ProsecutorChargeStatus; setting
                ' one never copies into or compares with the other.
                _CourtChargeStatus = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtChargeStatusChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the court-phase counterpart of ProsecutorDrugType, with the same code list and
    ''' limit. Assigning one leaves the other unchanged.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Drug Type (pg 90)  H - Hallucinogen, E - Heroin, O - Opium or Derivative, C - Cocaine, S - Syntyetic, P - Equipment/Paraphernalia, M - Marijuana, A - Amphetamine, B - Barbituate, U - Unknown, Z - Other, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtDrugType")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Drug Type (pg 90)  H - Hallucinogen, E - Heroin, O - Opium or Derivative, C - Cocaine, S - Syntyetic, P - Equipment/Paraphernalia, M - Marijuana, A - Amphetamine, B - Barbituate, U - Unknown, Z - Other, N - N/A")>
    Public Overridable Property CourtDrugType() As String
        Get
            Return _CourtDrugType
        End Get
        Set(ByVal value As String)
            If _CourtDrugType <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CourtDrugType", _CourtDrugType, value)
                _CourtDrugType = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtDrugTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the court-phase copy of the weapon qualifier, with the same two-digit text codes.
    ''' The leading-zero rule described for ProsecutorChargeWeapons applies here too.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Weapons (pg 93) 01 - Handgun, 02 - Rifle, 03 - Shotgun, 04 - Firearm, 05 - Knife/Cutting Instrument, 06 - Blunt Object, 07 - Hands, Fist, Feet, Etc, 08 - Poison, 09 - Explosive, 10 - Fire/Incendiary, 11 - Threat/Intimidation, 12 - Simulated Weapon, 13 - Drugs, 88 - Unknown, 99 - Other, 00 - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="CourtChargeWeapons")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Weapons (pg 93) 01 - Handgun, 02 - Rifle, 03 - Shotgun, 04 - Firearm, 05 - Knife/Cutting Instrument, 06 - Blunt Object, 07 - Hands, Fist, Feet, Etc, 08 - Poison, 09 - Explosive, 10 - Fire/Incendiary, 11 - Threat/Intimidation, 12 - Simulated Weapon, 13 - Drugs, 88 - Unknown, 99 - Other, 00 - N/A")>
    Public Overridable Property CourtChargeWeapons() As String
        Get
            Return _CourtChargeWeapons
        End Get
        Set(ByVal value As String)
            If _CourtChargeWeapons <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CourtChargeWeapons", _CourtChargeWeapons, value)
                ' The trimmed value is what the getter returns and what later assignments are
                ' compared against.
                _CourtChargeWeapons = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtChargeWeaponsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class
