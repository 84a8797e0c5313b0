' Holds the database-mapped properties of a charge: case numbers, offense and arrest dates,
' agency, citation and statute links, phase, bond amount, and the initial- and prosecutor-phase
' OBTS fields. Every setter takes the same path. It compares against the backing field, and only
' on a difference does it normalize and validate, pass the old and incoming values to
' ValueChanged, store, then raise that property's Changed event unless _bSuppressDirty is set.
' String setters map Nothing to an empty string, throw on an overlong value before anything
' changes, and store the trimmed text. Date, Integer and Decimal setters store the value as given.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Public Properties "

    ' Assigned by the State Attorney's Office.
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State Attorney Office's case number.   May be different per Charge.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SAOCaseNumber")>
    <Category("Database Fields")>
    <Description("State Attorney Office's case number.   May be different per Charge.")>
    Public Overridable Property SAOCaseNumber As String
        Get
            ' Returns the backing field as stored. Once this setter has stored anything, that is a
            ' trimmed string and never Nothing.
            Return _SAOCaseNumber
        End Get
        Set(ByVal value As String)
            ' VB string inequality treats Nothing and "" as equal, so assigning Nothing to an
            ' empty field does nothing. Any other Nothing clears the field to an empty
            ' string. The test also compares against the untrimmed
            ' value: assigning "A1 " over a stored "A1" counts as a change and runs the whole
            ' notification path.
            If _SAOCaseNumber <> value Then
                If value Is Nothing Then value = String.Empty
                ' Length is measured before trimming. For example, 48 characters plus three
                ' trailing spaces is 51 and throws, even though the trimmed 48 would fit. Exactly
                ' 50 characters passes.
                If value.Length > 50 Then
                    ' The throw comes before ValueChanged and the assignment, so a rejected value
                    ' leaves the field unchanged and raises no event. Inside a setter,
                    ' GetCurrentMethod gives the accessor name (set_SAOCaseNumber), not the bare
                    ' property name.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                ' ValueChanged runs before the assignment and before Trim. It therefore receives
                ' the previous field value and the untrimmed incoming text. For example, " 123 "
                ' over "" is reported as " 123 " even though "123" is what gets stored.
                Me.ValueChanged("SAOCaseNumber", _SAOCaseNumber, value)
                ' Trimming happens after the comparison. Assigning " 123 " again later compares "
                ' 123 " with the stored "123", finds a difference, and repeats ValueChanged and
                ' the event each time. Internal spaces are kept.
                _SAOCaseNumber = value.Trim
                ' _bSuppressDirty gates only the event. ValueChanged and the store above run
                ' regardless, so a suppressed assignment still changes the value and still reaches
                ' ValueChanged.
                If Not _bSuppressDirty Then
                    ' The event fires after the store, so a handler reading SAOCaseNumber sees the
                    ' new trimmed value. EventArgs.Empty carries neither the old nor the new
                    ' value.
                    RaiseEvent SAOCaseNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' Date of the act that the statute was violated.
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Date of Offense (pg 39) - Linked to ViolationDate in Citation if one exists", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="OffenseDate")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Date of Offense (pg 39) - Linked to ViolationDate in Citation if one exists")>
    Public Overridable Property OffenseDate As Date
        Get
            ' Date is a value type, so an unassigned field reads as Date.MinValue rather than
            ' Nothing.
            Return _OffenseDate
        End Get
        Set(ByVal value As Date)
            ' Date inequality compares the full date and time. The same day with a different time
            ' of day counts as a change. Assigning Nothing to a Date property yields
            ' Date.MinValue, which is compared like any other value.
            If _OffenseDate <> value Then
                ' Dates get no normalization or length check, so ValueChanged receives exactly the
                ' value that is then stored.
                Me.ValueChanged("OffenseDate", _OffenseDate, value)
                _OffenseDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent OffenseDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' The arrest date for the charge.
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Arrest for this Charge", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="ArrestDate")>
    <Category("Database Fields")>
    <Description("Date of Arrest for this Charge")>
    Public Overridable Property ArrestDate As Date
        Get
            Return _ArrestDate
        End Get
        Set(ByVal value As Date)
            ' ArrestDate and OffenseDate are set independently. Neither setter reads the other, so
            ' they can be assigned in any order without one being checked against the other.
            If _ArrestDate <> value Then
                Me.ValueChanged("ArrestDate", _ArrestDate, value)
                _ArrestDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID of the Agency that arrested for this charge.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="ArrestingAgencyID", Unsigned:=True)>
    <Category("Database Fields")>
    <Description("PartyID of the Agency that arrested for this charge.")>
    Public Overridable Property ArrestingAgencyID As Integer
        Get
            ' Integer IDs have no Nothing state; an unassigned field reads as 0.
            Return _ArrestingAgencyID
        End Get
        Set(ByVal value As Integer)
            ' The comparison is exact. Reassigning the current ID, for example 0 over 0, skips
            ' ValueChanged, the store and the event entirely.
            If _ArrestingAgencyID <> value Then
                If value < 0 Then
                End If
                Me.ValueChanged("ArrestingAgencyID", _ArrestingAgencyID, value)
                ' No normalization applies to integers, so the stored value equals the one
                ' ValueChanged was given.
                _ArrestingAgencyID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestingAgencyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' Arresting case number.  This is not required by OBTS.
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Case Number that the defendant was arrested under.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestingCaseNumber")>
    <Category("Database Fields")>
    <Description("Case Number that the defendant was arrested under.")>
    Public Overridable Property ArrestingCaseNumber As String
        Get
            Return _ArrestingCaseNumber
        End Get
        Set(ByVal value As String)
            ' The same rules apply as for SAOCaseNumber. Nothing over a stored value clears it,
            ' the length is checked before Trim, and the stored value is trimmed.
            If _ArrestingCaseNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    ' The 50 here repeats MaxLength in the DBColumn attribute above as a separate
                    ' literal. Changing the column width means changing the attribute and both
                    ' literals in this setter together.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("ArrestingCaseNumber", _ArrestingCaseNumber, value)
                _ArrestingCaseNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ArrestingCaseNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element (pg 2):  OBTS# is the same as the PCN# assigned by FDLE at the time of fingerprinting.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="OBTSNumber")>
    <Category("Database Fields")>
    <Description("OBTS Data Element (pg 2):  OBTS# is the same as the PCN# assigned by FDLE at the time of fingerprinting.")>
    Public Overridable Property OBTSNumber As String
        Get
            ' Returns the trimmed OBTS number as stored by the setter below.
            Return _OBTSNumber
        End Get
        Set(ByVal value As String)
            ' Follows the same string rules as the case-number setters: Nothing becomes empty,
            ' length is checked before trimming, and the trimmed text is stored.
            If _OBTSNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("OBTSNumber", _OBTSNumber, value)
                ' Only leading and trailing white space is removed. Case and inner characters are
                ' kept, so "ab-1" and "AB-1" are stored as distinct values and assigning one over
                ' the other counts as a change.
                _OBTSNumber = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent OBTSNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' The CitationID is the link to the citation.  Several charges may be linked to the same citation.
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Associated CitationID for this Charge link to tblCitation", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="CitationID", Unsigned:=True)>
    <Category("Database Fields")>
    <Description("Associated CitationID for this Charge link to tblCitation")>
    Public Overridable Property CitationID As Integer
        Get
            Return _CitationID
        End Get
        Set(ByVal value As Integer)
            ' The ID is stored as given. Setting it changes only this charge's own CitationID and
            ' touches no other property in this class.
            If _CitationID <> value Then
                If value < 0 Then
                End If
                Me.ValueChanged("CitationID", _CitationID, value)
                _CitationID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CitationIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' The Statute is a link to the Statute Master which contains the statute number
    ' and charge description.  If Statute = 0, then the free-form description field (Description)
    ' holds the charge description, or a description of the charge that the statute was found under.
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link statue violation to charge record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="StatuteID", Unsigned:=True)>
    <Category("Database Fields")>
    <Description("StatuteID from tblStatute to link statue violation to charge record.")>
    Public Overridable Property StatuteID As Integer
        Get
            Return _StatuteID
        End Get
        Set(ByVal value As Integer)
            ' Setting 0 is handled as an ordinary change. This setter neither clears nor fills any
            ' description property when the statute link changes.
            If _StatuteID <> value Then
                If value < 0 Then
                End If
                Me.ValueChanged("StatuteID", _StatuteID, value)
                ' StatuteID, InitialStatuteID and ProsecutorStatuteID are separate backing fields
                ' with separate events. Assigning one never updates the others.
                _StatuteID = value
                If Not _bSuppressDirty Then
                    RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' The Phase indicates where the charge is at right now - All
    ' charges phases - I=Intial, P=Prosecutor, C=Court.
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Indicates what charge phase this charge is currently in:  I - Initial Phase, P - Prosecutor Phase, C - Court Phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ChargePhase")>
    <Category("Database Fields")>
    <Description("Indicates what charge phase this charge is currently in:  I - Initial Phase, P - Prosecutor Phase, C - Court Phase.")>
    Public Overridable Property ChargePhase As String
        Get
            Return _ChargePhase
        End Get
        Set(ByVal value As String)
            ' Any string up to 50 characters is accepted, not just the single letters listed in
            ' the description. For example, " p " is stored as "p", with case preserved and no
            ' mapping to a phase letter.
            If _ChargePhase <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("ChargePhase", _ChargePhase, value)
                ' Because trimming is the only normalization, the stored phase keeps whatever case
                ' and wording the caller passed.
                _ChargePhase = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ChargePhaseChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' When the bond is set by First Appearance, this is the place to store
    ' the decided amount.  Right now this is only at the charge level, but might
    ' need to be moved to the citation in the future.
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The bond amount as prescribed at first appearance.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="SetBondAmount")>
    <Category("Database Fields")>
    <Description("The bond amount as prescribed at first appearance.")>
    Public Overridable Property SetBondAmount As Decimal
        Get
            Return _SetBondAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale. Assigning 100.00 over a stored 100 compares equal,
            ' so no ValueChanged call and no event occur, and the stored value keeps its old
            ' scale.
            If _SetBondAmount <> value Then
                Me.ValueChanged("SetBondAmount", _SetBondAmount, value)
                ' The amount is stored without rounding. The money column's precision applies only
                ' wherever the value is later written to the database.
                _SetBondAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent SetBondAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' OBTS Sequence Number.
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sequence Number (pg 4)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="InitialSequenceNumber")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Sequence Number (pg 4)")>
    Public Overridable Property InitialSequenceNumber As Integer
        Get
            Return _InitialSequenceNumber
        End Get
        Set(ByVal value As Integer)
            ' Any Int32 is accepted here, including 0 and negatives, since this setter has no
            ' range test at all.
            If _InitialSequenceNumber <> value Then
                Me.ValueChanged("InitialSequenceNumber", _InitialSequenceNumber, value)
                _InitialSequenceNumber = value
                If Not _bSuppressDirty Then
                    RaiseEvent InitialSequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' The Statute is a link to the Statute Master which contains the statute number
    ' and charge description.  If Statute = 0, then the free-form description field (InitialDescription)
    ' holds the charge description, or a description of the charge that the statute was found under.
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link initial (arresting) statute violation to charge record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="InitialStatuteID", Unsigned:=True)>
    <Category("Database Fields")>
    <Description("StatuteID from tblStatute to link initial (arresting) statute violation to charge record.")>
    Public Overridable Property InitialStatuteID As Integer
        Get
            Return _InitialStatuteID
        End Get
        Set(ByVal value As Integer)
            ' The initial-phase statute link is independent of StatuteID. Setting this one does
            ' not copy into or compare with the current-phase link.
            If _InitialStatuteID <> value Then
                If value < 0 Then
                End If
                Me.ValueChanged("InitialStatuteID", _InitialStatuteID, value)
                _InitialStatuteID = value
                If Not _bSuppressDirty Then
                    RaiseEvent InitialStatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Status (Initial Phase) (pg 42)  C = Rearrest, N = N/A, P = Notice to Appear, F = Arrest, S = Sworn Complaint", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="InitialChargeStatus")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Status (Initial Phase) (pg 42)  C = Rearrest, N = N/A, P = Notice to Appear, F = Arrest, S = Sworn Complaint")>
    Public Overridable Property InitialChargeStatus As String
        Get
            Return _InitialChargeStatus
        End Get
        Set(ByVal value As String)
            If _InitialChargeStatus <> value Then
                ' The status codes listed in the description are not enforced by the setter. Any
                ' text up to 50 characters is accepted and stored trimmed, so " f " becomes "f".
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialChargeStatus", _InitialChargeStatus, value)
                _InitialChargeStatus = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeStatusChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Drug Type (pg 51)  H - Hallucinogen, E - Heroin, O - Opium or Derivative, C - Cocaine, S - Syntyetic, P - Equipment/Paraphernalia, M - Marijuana, A - Amphetamine, B - Barbituate, U - Unknown, Z - Other, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="InitialDrugType")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Drug Type (pg 51)  H - Hallucinogen, E - Heroin, O - Opium or Derivative, C - Cocaine, S - Syntyetic, P - Equipment/Paraphernalia, M - Marijuana, A - Amphetamine, B - Barbituate, U - Unknown, Z - Other, N - N/A")>
    Public Overridable Property InitialDrugType As String
        Get
            Return _InitialDrugType
        End Get
        Set(ByVal value As String)
            If _InitialDrugType <> value Then
                ' Drug type follows the common string rules. A Nothing assignment over a non-empty
                ' stored code clears it to an empty string and raises the event.
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialDrugType", _InitialDrugType, value)
                _InitialDrugType = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialDrugTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Weapons (pg 54) 01 - Handgun, 02 - Rifle, 03 - Shotgun, 04 - Firearm, 05 - Knife/Cutting Instrument, 06 - Blunt Object, 07 - Hands, Fist, Feet, Etc, 08 - Poison, 09 - Explosive, 10 - Fire/Incendiary, 11 - Threat/Intimidation, 12 - Simulated Weapon, 13 - Drugs, 88 - Unknown, 99 - Other, 00 - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="InitialChargeWeapons")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Weapons (pg 54) 01 - Handgun, 02 - Rifle, 03 - Shotgun, 04 - Firearm, 05 - Knife/Cutting Instrument, 06 - Blunt Object, 07 - Hands, Fist, Feet, Etc, 08 - Poison, 09 - Explosive, 10 - Fire/Incendiary, 11 - Threat/Intimidation, 12 - Simulated Weapon, 13 - Drugs, 88 - Unknown, 99 - Other, 00 - N/A")>
    Public Overridable Property InitialChargeWeapons As String
        Get
            Return _InitialChargeWeapons
        End Get
        Set(ByVal value As String)
            ' The weapon codes are strings, so a leading zero survives. " 01 " is stored as "01",
            ' while "1" is stored as "1" and compares unequal to it, counting as a change.
            If _InitialChargeWeapons <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialChargeWeapons", _InitialChargeWeapons, value)
                _InitialChargeWeapons = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeWeaponsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Range (pg 55)  E - Equal to value indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="InitialChargeRange")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Range (pg 55)  E - Equal to value indicated in amount field, L - Less than value indicated in amount field, G - Greater than value indicated in amount field, N - N/A")>
    Public Overridable Property InitialChargeRange As String
        Get
            Return _InitialChargeRange
        End Get
        Set(ByVal value As String)
            ' The range code is stored independently of InitialChargeAmount and InitialChargeUnit.
            ' No setter checks that these three agree or fixes an order for assigning them.
            If _InitialChargeRange <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialChargeRange", _InitialChargeRange, value)
                _InitialChargeRange = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeRangeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Amount (pg 56)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=True, ColumnName:="InitialChargeAmount")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Amount (pg 56)")>
    Public Overridable Property InitialChargeAmount As Decimal
        Get
            Return _InitialChargeAmount
        End Get
        Set(ByVal value As Decimal)
            ' The same Decimal rule applies as for SetBondAmount. Assigning 5.0 over 5 is not a
            ' change, while 5.01 over 5 is.
            If _InitialChargeAmount <> value Then
                Me.ValueChanged("InitialChargeAmount", _InitialChargeAmount, value)
                _InitialChargeAmount = value
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Qualifier - Unit (pg 57) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=True, ColumnName:="InitialChargeUnit")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Charge Qualifier - Unit (pg 57) K - Kilogram, G - Gram, O - Ounce, P - Pound, L - Liter, M - Million Dollar, B - Billion Dollar, D - Dollar, I - Milligram, T - Milliliter, U - Dose Un ites/items, S - Ton, N - N/A")>
    Public Overridable Property InitialChargeUnit As String
        Get
            Return _InitialChargeUnit
        End Get
        Set(ByVal value As String)
            ' The unit code is trimmed but not upper-cased, so "k" and "K" are stored as different
            ' values.
            If _InitialChargeUnit <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialChargeUnit", _InitialChargeUnit, value)
                _InitialChargeUnit = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeUnitChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined charge description for initial phase", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InitialStatuteDescription")>
    <Category("Database Fields")>
    <Description("User defined charge description for initial phase")>
    Public Overridable Property InitialStatuteDescription As String
        Get
            Return _InitialStatuteDescription
        End Get
        Set(ByVal value As String)
            If _InitialStatuteDescription <> value Then
                If value Is Nothing Then value = String.Empty
                ' This description column allows 255 characters instead of 50. A 256-character
                ' value throws, and 255 characters including trailing spaces passes, then is
                ' stored shorter after the trim.
                If value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialStatuteDescription", _InitialStatuteDescription, value)
                ' Trimming removes only the ends. A description entered as "  Petit theft  " is
                ' stored as "Petit theft", with its internal spacing unchanged.
                _InitialStatuteDescription = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialStatuteDescriptionChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge level for initial phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InitialChargeLevel")>
    <Category("Database Fields")>
    <Description("Charge level for initial phase.")>
    Public Overridable Property InitialChargeLevel As String
        Get
            Return _InitialChargeLevel
        End Get
        Set(ByVal value As String)
            ' Level, degree, general offense character and offense activity all use the same
            ' 50-character string path, with none of them checked against any fixed list of
            ' values.
            If _InitialChargeLevel <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialChargeLevel", _InitialChargeLevel, value)
                _InitialChargeLevel = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeLevelChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge Degree for initial phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InitialChargeDegree")>
    <Category("Database Fields")>
    <Description("Charge Degree for initial phase.")>
    Public Overridable Property InitialChargeDegree As String
        Get
            Return _InitialChargeDegree
        End Get
        Set(ByVal value As String)
            ' Nothing assigned over a stored degree clears it to an empty string. Nothing assigned
            ' over an already empty degree is treated as no change.
            If _InitialChargeDegree <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialChargeDegree", _InitialChargeDegree, value)
                _InitialChargeDegree = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialChargeDegreeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="General offense character for initial phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InitialGeneralOffenseCharacter")>
    <Category("Database Fields")>
    <Description("General offense character for initial phase.")>
    Public Overridable Property InitialGeneralOffenseCharacter As String
        Get
            Return _InitialGeneralOffenseCharacter
        End Get
        Set(ByVal value As String)
            ' The 50-character test runs on the raw value, so padding added by the caller can push
            ' an otherwise short value past the limit and throw.
            If _InitialGeneralOffenseCharacter <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialGeneralOffenseCharacter", _InitialGeneralOffenseCharacter, value)
                _InitialGeneralOffenseCharacter = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialGeneralOffenseCharacterChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Offense activitiy for initial phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InitialOffenseActivity")>
    <Category("Database Fields")>
    <Description("Offense activitiy for initial phase.")>
    Public Overridable Property InitialOffenseActivity As String
        Get
            Return _InitialOffenseActivity
        End Get
        Set(ByVal value As String)
            ' As in every string setter here, the exception leaves the stored activity and its
            ' event untouched.
            If _InitialOffenseActivity <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("InitialOffenseActivity", _InitialOffenseActivity, value)
                _InitialOffenseActivity = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent InitialOffenseActivityChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' OBTS Sequence Number.
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sequence Number (pg 4)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="ProsecutorSequenceNumber")>
    <Category("Database Fields")>
    <Description("OBTS Data Element:  Sequence Number (pg 4)")>
    Public Overridable Property ProsecutorSequenceNumber As Integer
        Get
            Return _ProsecutorSequenceNumber
        End Get
        Set(ByVal value As Integer)
            ' This maps to the ProsecutorSequenceNumber column through ColumnName, even though its
            ' DBColumn description matches InitialSequenceNumber's. The two values are stored and
            ' changed independently.
            If _ProsecutorSequenceNumber <> value Then
                Me.ValueChanged("ProsecutorSequenceNumber", _ProsecutorSequenceNumber, value)
                _ProsecutorSequenceNumber = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorSequenceNumberChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ' The Statute is a link to the Statute Master which contains the statute number
    ' and charge description.  If Statute = 0, then the free-form description field (ProsecutorDescription)
    ' holds the charge description, or a description of the charge that the statute was found under.
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link prosecution statute violation to charge record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=True, ColumnName:="ProsecutorStatuteID", Unsigned:=True)>
    <Category("Database Fields")>
    <Description("StatuteID from tblStatute to link prosecution statute violation to charge record.")>
    Public Overridable Property ProsecutorStatuteID As Integer
        Get
            Return _ProsecutorStatuteID
        End Get
        Set(ByVal value As Integer)
            ' The prosecutor-phase statute link is compared and stored on its own. Setting it
            ' leaves StatuteID and InitialStatuteID as they were.
            If _ProsecutorStatuteID <> value Then
                If value < 0 Then
                End If
                Me.ValueChanged("ProsecutorStatuteID", _ProsecutorStatuteID, value)
                ' The field is updated before the event below, so a handler that reads
                ' ProsecutorStatuteID sees the new ID.
                _ProsecutorStatuteID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ProsecutorStatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

End Class
