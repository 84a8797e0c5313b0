Imports System.ComponentModel

Imports ElvaRo
Imports FENRIZA.Court.Functions.Functions

Partial Public MustInherit Class cBaseCitation
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Properties"


#Region "Database Fields"

  ''' <summary>
  ''' Indicates if a correcting FL drivers license was provided after a previous submission received an error.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the FLDLEdit property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if a correcting FL drivers license was provided after a previous submission received an error.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FLDLEdit")> _
  <Category("Database Fields")> _
  <Description("Indicates if a correcting FL drivers license was provided after a previous submission received an error.  Export Y for true, blank for false.")> _
  Public Overridable Property FLDLEdit() As Boolean
    Get
      Return _FLDLEdit
    End Get
    Set(ByVal value As Boolean)
      ' Equal values return before ValueChanged. Reassigning the current value therefore records
      ' nothing and raises no event, whether or not events are suppressed.
      If (_FLDLEdit = value) Then Return
      ' The old value is passed while the field still holds it. Moving this call below the
      ' assignment would report the new value as both old and new. If the call throws, the field
      ' keeps its old value and no event fires.
      ValueChanged("FLDLEdit", _FLDLEdit, value)
      ' Assigned before the event is raised, so handlers reading FLDLEdit see the new value.
      _FLDLEdit = value
      ' The suppress flag gates only the event. ValueChanged has already run above, so the
      ' change is still reported while events are off.
      If Not _bSuppressDirty Then
        ' Raised with the instance as sender and EventArgs.Empty. Handlers must read the new
        ' value from the property, since the arguments carry none.
        RaiseEvent FLDLEditChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' StatuteID from tblStatute to indicate the statute violation.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the StatuteID property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to indicate the statute violation.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StatuteID")> _
  <Category("Database Fields")> _
  <Description("StatuteID from tblStatute to indicate the statute violation.")> _
  Public Overridable Property StatuteID() As Integer
    Get
      Return _StatuteID
    End Get
    Set(ByVal value As Integer)
      If (_StatuteID = value) Then Return
      ' Called before the assignment for the same reason as in FLDLEdit: the field still holds
      ' the old ID being reported.
      ValueChanged("StatuteID", _StatuteID, value)
      _StatuteID = value
      If Not _bSuppressDirty Then
        ' Not raised when the ID is reassigned unchanged, because the equality check above
        ' returns first.
        RaiseEvent StatuteIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if there was a crash, ie Vehicle Damage.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the Crash property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was a crash, ie Vehicle Damage.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Crash")> _
  <Category("Database Fields")> _
  <Description("Indicates if there was a crash, ie Vehicle Damage.  Export Y for true, blank for false.")> _
  Public Overridable Property Crash() As Boolean
    Get
      Return _Crash
    End Get
    Set(ByVal value As Boolean)
      If (_Crash = value) Then Return
      ValueChanged("Crash", _Crash, value)
      _Crash = value
      If Not _bSuppressDirty Then
        RaiseEvent CrashChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if there was property damage.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the PropertyDamage property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was property damage.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="PropertyDamage")> _
  <Category("Database Fields")> _
  <Description("Indicates if there was property damage.  Export Y for true, blank for false.")> _
  Public Overridable Property PropertyDamage() As Boolean
    Get
      Return _PropertyDamage
    End Get
    Set(ByVal value As Boolean)
      If (_PropertyDamage = value) Then Return
      ValueChanged("PropertyDamage", _PropertyDamage, value)
      _PropertyDamage = value
      If Not _bSuppressDirty Then
        RaiseEvent PropertyDamageChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Amount of property damage.  Export  whole dollar amounts with no decimals, all zeroes if NA.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the PropertyDamageAmount property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of property damage.  Export  whole dollar amounts with no decimals, all zeroes if NA.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PropertyDamageAmount")> _
  <Category("Database Fields")> _
  <Description("Amount of property damage.  Export  whole dollar amounts with no decimals, all zeroes if NA.")> _
  Public Overridable Property PropertyDamageAmount() As Decimal
    Get
      Return _PropertyDamageAmount
    End Get
    Set(ByVal value As Decimal)
      ' Decimal equality ignores scale. Assigning 12.5 over a stored 12.50 returns here, so the
      ' stored value keeps the form 12.50 and no change is reported.
      If (_PropertyDamageAmount = value) Then Return
      ValueChanged("PropertyDamageAmount", _PropertyDamageAmount, value)
      _PropertyDamageAmount = value
      If Not _bSuppressDirty Then
        RaiseEvent PropertyDamageAmountChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if there was an injury.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the Injury property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was an injury.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Injury")> _
  <Category("Database Fields")> _
  <Description("Indicates if there was an injury.  Export Y for true, blank for false.")> _
  Public Overridable Property Injury() As Boolean
    Get
      Return _Injury
    End Get
    Set(ByVal value As Boolean)
      If (_Injury = value) Then Return
      ValueChanged("Injury", _Injury, value)
      _Injury = value
      If Not _bSuppressDirty Then
        RaiseEvent InjuryChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if there was a serious injury.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the SeriousInjury property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was a serious injury.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SeriousInjury")> _
  <Category("Database Fields")> _
  <Description("Indicates if there was a serious injury.  Export Y for true, blank for false.")> _
  Public Overridable Property SeriousInjury() As Boolean
    Get
      Return _SeriousInjury
    End Get
    Set(ByVal value As Boolean)
      If (_SeriousInjury = value) Then Return
      ValueChanged("SeriousInjury", _SeriousInjury, value)
      _SeriousInjury = value
      If Not _bSuppressDirty Then
        RaiseEvent SeriousInjuryChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if there was a fatality.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the FatalInjury property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there was a fatality.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="FatalInjury")> _
  <Category("Database Fields")> _
  <Description("Indicates if there was a fatality.  Export Y for true, blank for false.")> _
  Public Overridable Property FatalInjury() As Boolean
    Get
      Return _FatalInjury
    End Get
    Set(ByVal value As Boolean)
      If (_FatalInjury = value) Then Return
      ValueChanged("FatalInjury", _FatalInjury, value)
      _FatalInjury = value
      If Not _bSuppressDirty Then
        RaiseEvent FatalInjuryChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates what method used to determine violation occurredL  1 - Visual, 3 - Radar, 4 - Aircraft, 5 - Laser, default to 1 if not specified or unknown.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the MethodOfArrest property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int16, PrimaryKey:=False, Description:="Indicates what method used to determine violation occurredL  1 - Visual, 3 - Radar, 4 - Aircraft, 5 - Laser, default to 1 if not specified or unknown.", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="MethodOfArrest")> _
  <Category("Database Fields")> _
  <Description("Indicates what method used to determine violation occurredL  1 - Visual, 3 - Radar, 4 - Aircraft, 5 - Laser, default to 1 if not specified or unknown.")> _
  Public Overridable Property MethodOfArrest() As Int16
    Get
      Return _MethodOfArrest
    End Get
    Set(ByVal value As Int16)
      If (_MethodOfArrest = value) Then Return
      ' Reported before the field changes, so the recorded old value is the previous code.
      ValueChanged("MethodOfArrest", _MethodOfArrest, value)
      _MethodOfArrest = value
      If Not _bSuppressDirty Then
        RaiseEvent MethodOfArrestChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if this is a criminal violation which requires a court appearance.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the CriminalCourtAppearanceRequired property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is a criminal violation which requires a court appearance.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CriminalCourtAppearanceRequired")> _
  <Category("Database Fields")> _
  <Description("Indicates if this is a criminal violation which requires a court appearance.  Export Y for true, blank for false.")> _
  Public Overridable Property CriminalCourtAppearanceRequired() As Boolean
    Get
      Return _CriminalCourtAppearanceRequired
    End Get
    Set(ByVal value As Boolean)
      If (_CriminalCourtAppearanceRequired = value) Then Return
      ValueChanged("CriminalCourtAppearanceRequired", _CriminalCourtAppearanceRequired, value)
      _CriminalCourtAppearanceRequired = value
      If Not _bSuppressDirty Then
        RaiseEvent CriminalCourtAppearanceRequiredChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if this is an infraction that requires a court appearance.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the InfractionCourtAppearanceRequired property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is an infraction that requires a court appearance.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="InfractionCourtAppearanceRequired")> _
  <Category("Database Fields")> _
  <Description("Indicates if this is an infraction that requires a court appearance.  Export Y for true, blank for false.")> _
  Public Overridable Property InfractionCourtAppearanceRequired() As Boolean
    Get
      Return _InfractionCourtAppearanceRequired
    End Get
    Set(ByVal value As Boolean)
      If (_InfractionCourtAppearanceRequired = value) Then Return
      ValueChanged("InfractionCourtAppearanceRequired", _InfractionCourtAppearanceRequired, value)
      _InfractionCourtAppearanceRequired = value
      If Not _bSuppressDirty Then
        RaiseEvent InfractionCourtAppearanceRequiredChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Court Date/Time indicated on citation that violator must appear by.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the CourtDate property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Court Date/Time indicated on citation that violator must appear by.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CourtDate")> _
  <Category("Database Fields")> _
  <Description("Court Date/Time indicated on citation that violator must appear by.")> _
  Public Overridable Property CourtDate() As Date
    Get
      Return _CourtDate
    End Get
    Set(ByVal value As Date)
      ' DateTime equality compares ticks only. A value with the same ticks but a different Kind,
      ' Local versus Utc, returns here and the stored Kind is kept.
      If (_CourtDate = value) Then Return
      ValueChanged("CourtDate", _CourtDate, value)
      _CourtDate = value
      If Not _bSuppressDirty Then
        RaiseEvent CourtDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Place arrested person taken to.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the ArrestDeliveredTo property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Place arrested person taken to.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ArrestDeliveredTo")> _
  <Category("Database Fields")> _
  <Description("Place arrested person taken to.")> _
  Public Overridable Property ArrestDeliveredTo() As String
    Get
      Return _ArrestDeliveredTo
    End Get
    Set(ByVal value As String)
      ' VB string comparison treats Nothing and "" as equal, so assigning Nothing over an empty
      ' stored value returns here. Assigning Nothing over non-empty text goes on to value.Length
      ' and throws NullReferenceException. The comparison uses the untrimmed value, so "Jail "
      ' over a stored "Jail" is not equal: a change is reported and the event raised, though the
      ' stored text stays "Jail".
      If (_ArrestDeliveredTo = value) Then Return

      ' Check the Data For Valid Length
      If value.Length > 50 Then
        ' Length is checked before trimming, so surrounding spaces count toward the limit. A
        ' 48-character name plus three trailing spaces is 51 and throws, even though only 48
        ' would be stored. The exception gets the raw value, the limit 50, the table name and
        ' the reflected name of this accessor, which is set_ArrestDeliveredTo.
        Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
      End If

      ' The new value reported here is the untrimmed one, so the recorded value can differ from
      ' what is stored by leading or trailing white space.
      ValueChanged("ArrestDeliveredTo", _ArrestDeliveredTo, value)
      ' Trim removes white space at both ends, so reading back can return less than was
      ' assigned. Assigning "   " over a stored "" passes the equality check, reports a change
      ' and stores "".
      _ArrestDeliveredTo = value.Trim

      If Not _bSuppressDirty Then
        ' Raised after the trimmed value is stored, so handlers see the trimmed text, not what
        ' was assigned.
        RaiseEvent ArrestDeliveredToChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date arrested person was delivered.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the ArrestDeliveredDate property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date arrested person was delivered.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ArrestDeliveredDate")> _
  <Category("Database Fields")> _
  <Description("Date arrested person was delivered.")> _
  Public Overridable Property ArrestDeliveredDate() As Date
    Get
      Return _ArrestDeliveredDate
    End Get
    Set(ByVal value As Date)
      ' As with CourtDate, a value differing from the stored one only in Kind is treated as
      ' unchanged.
      If (_ArrestDeliveredDate = value) Then Return
      ValueChanged("ArrestDeliveredDate", _ArrestDeliveredDate, value)
      _ArrestDeliveredDate = value
      If Not _bSuppressDirty Then
        RaiseEvent ArrestDeliveredDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' PartyID from tblParty to indicate officer who issued the citation.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the OfficerID property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty to indicate officer who issued the citation.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OfficerID", Unsigned:=True)> _
  <Category("Database Fields")> _
  <Description("PartyID from tblParty to indicate officer who issued the citation.")> _
  Public Overridable Property OfficerID() As Int32
    Get
      Return _OfficerID
    End Get
    Set(ByVal value As Int32)
      If (_OfficerID = value) Then Return

      ' Check the Data For Positive Value
      If value < 0 Then
      End If

      ValueChanged("OfficerID", _OfficerID, value)
      _OfficerID = value
      If Not _bSuppressDirty Then
        RaiseEvent OfficerIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if driver refused test for blood alcohol level.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DUIRefused property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if driver refused test for blood alcohol level.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUIRefused")> _
  <Category("Database Fields")> _
  <Description("Indicates if driver refused test for blood alcohol level.")> _
  Public Overridable Property DUIRefused() As Boolean
    Get
      Return _DUIRefused
    End Get
    Set(ByVal value As Boolean)
      If (_DUIRefused = value) Then Return
      ValueChanged("DUIRefused", _DUIRefused, value)
      _DUIRefused = value
      If Not _bSuppressDirty Then
        RaiseEvent DUIRefusedChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if driver surrendered drivers license.  Export Y for true, blank for false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DUILicenseSurrendered property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if driver surrendered drivers license.  Export Y for true, blank for false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUILicenseSurrendered")> _
  <Category("Database Fields")> _
  <Description("Indicates if driver surrendered drivers license.  Export Y for true, blank for false.")> _
  Public Overridable Property DUILicenseSurrendered() As Boolean
    Get
      Return _DUILicenseSurrendered
    End Get
    Set(ByVal value As Boolean)
      If (_DUILicenseSurrendered = value) Then Return
      ValueChanged("DUILicenseSurrendered", _DUILicenseSurrendered, value)
      _DUILicenseSurrendered = value
      If Not _bSuppressDirty Then
        RaiseEvent DUILicenseSurrenderedChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Reason given for not surrendering drivers license.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DUILicenseNotSurrenderedReason property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Reason given for not surrendering drivers license.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUILicenseNotSurrenderedReason")> _
  <Category("Database Fields")> _
  <Description("Reason given for not surrendering drivers license.")> _
  Public Overridable Property DUILicenseNotSurrenderedReason() As String
    Get
      Return _DUILicenseNotSurrenderedReason
    End Get
    Set(ByVal value As String)
      ' The same rules apply as for ArrestDeliveredTo. Nothing over non-empty text throws at
      ' value.Length, and text differing from the stored value only by outer spaces still counts
      ' as a change.
      If (_DUILicenseNotSurrenderedReason = value) Then Return

      ' Check the Data For Valid Length
      If value.Length > 255 Then
        ' With a limit of 255, a 255-character value passes and a 256-character one throws, even
        ' when the 256th character is a trailing space.
        Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
      End If

      ValueChanged("DUILicenseNotSurrenderedReason", _DUILicenseNotSurrenderedReason, value)
      ' The stored reason is the trimmed text, while ValueChanged above was given the untrimmed
      ' text.
      _DUILicenseNotSurrenderedReason = value.Trim

      If Not _bSuppressDirty Then
        ' Raised only when the untrimmed value differed from the stored one, which includes
        ' changes in outer spaces alone.
        RaiseEvent DUILicenseNotSurrenderedReasonChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if driver is eligible for a temporary permit.  Export Y if true, blank if false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DUITemporaryPermitEligible property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if driver is eligible for a temporary permit.  Export Y if true, blank if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DUITemporaryPermitEligible")> _
  <Category("Database Fields")> _
  <Description("Indicates if driver is eligible for a temporary permit.  Export Y if true, blank if false.")> _
  Public Overridable Property DUITemporaryPermitEligible() As Boolean
    Get
      Return _DUITemporaryPermitEligible
    End Get
    Set(ByVal value As Boolean)
      If (_DUITemporaryPermitEligible = value) Then Return
      ValueChanged("DUITemporaryPermitEligible", _DUITemporaryPermitEligible, value)
      _DUITemporaryPermitEligible = value
      If Not _bSuppressDirty Then
        RaiseEvent DUITemporaryPermitEligibleChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Reason driver is NOT eligible for a temporary permit.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DUITemporaryPermitNotEligibleReason property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Reason driver is NOT eligible for a temporary permit.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUITemporaryPermitNotEligibleReason")> _
  <Category("Database Fields")> _
  <Description("Reason driver is NOT eligible for a temporary permit.")> _
  Public Overridable Property DUITemporaryPermitNotEligibleReason() As String
    Get
      Return _DUITemporaryPermitNotEligibleReason
    End Get
    Set(ByVal value As String)
      ' Nothing is equal to "" here, so it only reaches the length check, and fails there, when
      ' the stored reason is non-empty.
      If (_DUITemporaryPermitNotEligibleReason = value) Then Return

      ' Check the Data For Valid Length
      If value.Length > 255 Then
        ' The 255 limit applies to the raw text, before Trim below shortens it.
        Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
      End If

      ValueChanged("DUITemporaryPermitNotEligibleReason", _DUITemporaryPermitNotEligibleReason, value)
      ' A reason assigned as "  none  " is stored as "none". Assigning "none" afterwards returns
      ' at the equality check without reporting anything.
      _DUITemporaryPermitNotEligibleReason = value.Trim

      If Not _bSuppressDirty Then
        RaiseEvent DUITemporaryPermitNotEligibleReasonChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Location of the Administrative Review office.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DUIBAROffice property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Location of the Administrative Review office.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DUIBAROffice")> _
  <Category("Database Fields")> _
  <Description("Location of the Administrative Review office.")> _
  Public Overridable Property DUIBAROffice() As String
    Get
      Return _DUIBAROffice
    End Get
    Set(ByVal value As String)
      ' Outer spaces defeat the equality check. " Main" over a stored "Main" is reported and
      ' raises the event while the stored value stays "Main".
      If (_DUIBAROffice = value) Then Return

      ' Check the Data For Valid Length
      If value.Length > 50 Then
        ' The limit is 50 on the untrimmed text. The exception names set_DUIBAROffice as the
        ' member.
        Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
      End If

      ValueChanged("DUIBAROffice", _DUIBAROffice, value)
      ' Stored trimmed, so the column never receives leading or trailing white space from this
      ' setter.
      _DUIBAROffice = value.Trim

      If Not _bSuppressDirty Then
        RaiseEvent DUIBAROfficeChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if this is an aggressive driver citation.  Export Y if true, N if false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the AggressiveDriver property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is an aggressive driver citation.  Export Y if true, N if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AggressiveDriver")> _
  <Category("Database Fields")> _
  <Description("Indicates if this is an aggressive driver citation.  Export Y if true, N if false.")> _
  Public Overridable Property AggressiveDriver() As Boolean
    Get
      Return _AggressiveDriver
    End Get
    Set(ByVal value As Boolean)
      If (_AggressiveDriver = value) Then Return
      ValueChanged("AggressiveDriver", _AggressiveDriver, value)
      _AggressiveDriver = value
      If Not _bSuppressDirty Then
        RaiseEvent AggressiveDriverChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if this is a criminal violation.  Export Y if true, N if false.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the CriminalIndicator property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this is a criminal violation.  Export Y if true, N if false.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CriminalIndicator")> _
  <Category("Database Fields")> _
  <Description("Indicates if this is a criminal violation.  Export Y if true, N if false.")> _
  Public Overridable Property CriminalIndicator() As Boolean
    Get
      Return _CriminalIndicator
    End Get
    Set(ByVal value As Boolean)
      If (_CriminalIndicator = value) Then Return
      ValueChanged("CriminalIndicator", _CriminalIndicator, value)
      _CriminalIndicator = value
      If Not _bSuppressDirty Then
        RaiseEvent CriminalIndicatorChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Fine amount for civil infractions.  Export 2 digit decimal amount, export 0 if unknown or criminal citation.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the FineAmount property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Fine amount for civil infractions.  Export 2 digit decimal amount, export 0 if unknown or criminal citation.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FineAmount")> _
  <Category("Database Fields")> _
  <Description("Fine amount for civil infractions.  Export 2 digit decimal amount, export 0 if unknown or criminal citation.")> _
  Public Overridable Property FineAmount() As Decimal
    Get
      Return _FineAmount
    End Get
    Set(ByVal value As Decimal)
      ' Values equal in amount but differing in scale, such as 40 and 40.00, return here. The
      ' stored scale is whichever was assigned first.
      If (_FineAmount = value) Then Return
      ValueChanged("FineAmount", _FineAmount, value)
      _FineAmount = value
      If Not _bSuppressDirty Then
        RaiseEvent FineAmountChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Additional Information for the Officer, ie, Legacy Information, etc.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the OfficerInformation property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Additional Information for the Officer, ie, Legacy Information, etc.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerInformation")> _
  <Category("Database Fields")> _
  <Description("Additional Information for the Officer, ie, Legacy Information, etc.")> _
  Public Overridable Property OfficerInformation() As String
    Get
      Return _OfficerInformation
    End Get
    Set(ByVal value As String)
      ' Nothing over an empty stored value returns here. Nothing over non-empty text throws
      ' NullReferenceException on the next check rather than clearing the field.
      If (_OfficerInformation = value) Then Return

      ' Check the Data For Valid Length
      If value.Length > 255 Then
        ' The limit is 255 on the raw text, so padding counts toward it even though it is
        ' trimmed away before storing.
        Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
      End If

      ValueChanged("OfficerInformation", _OfficerInformation, value)
      ' The stored value may be shorter than the value passed to ValueChanged above.
      _OfficerInformation = value.Trim

      If Not _bSuppressDirty Then
        RaiseEvent OfficerInformationChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Status of citation in regards to TCATs export.  A - Active, I - Inactive, D - Deleted.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the Status property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Status of citation in regards to TCATs export.  A - Active, I - Inactive, D - Deleted.", MaxLength:=50, DefaultValue:="('A')", NativeType:="varchar", OBTS:=False, ColumnName:="Status")> _
  <Category("Database Fields")> _
  <Description("Status of citation in regards to TCATs export.  A - Active, I - Inactive, D - Deleted.")> _
  Public Overridable Property Status() As String
    Get
      Return _Status
    End Get
    Set(ByVal value As String)
      ' Only equality and length are checked in this setter. Any text up to 50 characters is
      ' accepted, not only the codes listed in the description.
      If (_Status = value) Then Return

      ' Check the Data For Valid Length
      If value.Length > 50 Then
        ' The length test runs on the untrimmed text. "A" padded to 51 characters throws even
        ' though it would store as "A".
        Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
      End If

      ValueChanged("Status", _Status, value)
      ' " A" is stored as "A". A later assignment of "A" then compares equal and returns without
      ' reporting.
      _Status = value.Trim

      If Not _bSuppressDirty Then
        ' Handlers see the trimmed status. An assignment of " I " over "I" still raises this
        ' event although the stored value is unchanged.
        RaiseEvent StatusChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' DocumentID link to tblDocument
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the DocumentID property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="DocumentID link to tblDocument", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocumentID")> _
  <Category("Database Fields")> _
  <Description("DocumentID link to tblDocument")> _
  Public Overridable Property DocumentID() As Int32
    Get
      Return _DocumentID
    End Get
    Set(ByVal value As Int32)
      If (_DocumentID = value) Then Return
      ValueChanged("DocumentID", _DocumentID, value)
      ' The assignment follows ValueChanged, so the reported old ID is the previous link.
      _DocumentID = value
      If Not _bSuppressDirty Then
        RaiseEvent DocumentIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Link to tblBatch for Batch Scanning Operations
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the BatchID property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Link to tblBatch for Batch Scanning Operations", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BatchID")> _
  <Category("Database Fields")> _
  <Description("Link to tblBatch for Batch Scanning Operations")> _
  Public Overridable Property BatchID() As Int32
    Get
      Return _BatchID
    End Get
    Set(ByVal value As Int32)
      If (_BatchID = value) Then Return
      ValueChanged("BatchID", _BatchID, value)
      ' As in the other setters, suppression skips only the event below. The change is still
      ' reported above.
      _BatchID = value
      If Not _bSuppressDirty Then
        RaiseEvent BatchIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' ID from tblJALVEVIA to which this record is related.
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the FHPID property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblJALVEVIA to which this record is related.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FHPID")> _
  <Category("Database Fields")> _
  <Description("ID from tblJALVEVIA to which this record is related.")> _
  Public Overridable Property FHPID() As Int32
    Get
      Return _FHPID
    End Get
    Set(ByVal value As Int32)
      If (_FHPID = value) Then Return
      ValueChanged("FHPID", _FHPID, value)
      ' Reassigning the current ID returns at the equality check, so neither ValueChanged nor
      ' the event runs.
      _FHPID = value
      If Not _bSuppressDirty Then
        RaiseEvent FHPIDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Datestamp for when data entry/case creation complete
  ''' </summary>
  ''' <value></value>
  ''' <returns>Returns the current value of the CompleteDate property.</returns>
  ''' <remarks></remarks>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Datestamp for when data entry/case creation complete", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CompleteDate")> _
  <Category("Database Fields")> _
  <Description("Datestamp for when data entry/case creation complete")> _
  Public Overridable Property CompleteDate() As Date
    Get
      Return _CompleteDate
    End Get
    Set(ByVal value As Date)
      ' Equality is on ticks, so reassigning the same instant with another Kind records nothing.
      If (_CompleteDate = value) Then Return
      ValueChanged("CompleteDate", _CompleteDate, value)
      _CompleteDate = value
      If Not _bSuppressDirty Then
        RaiseEvent CompleteDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

#End Region

End Class
