' Holds the database-mapped column properties of the sentence-template business object, together
' with a set of per-field change events. Every setter follows the same sequence: compare against
' the stored value, and only on a difference report the old and new values through ValueChanged,
' store the value, then raise the matching change event unless _bSuppressDirty is set. String
' setters also turn Nothing into an empty string and reject text longer than the column limit
' before anything is recorded, then store a trimmed copy. The DBColumn attributes carry column
' name, database type, size and key metadata beside each property.
Imports ElvaRo

Partial Public MustInherit Class cBaseSentenceTemplate
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Field Changed Events"

  ''' <summary>
  ''' CategoryAttribute and DescriptionAttribute are read by designer tools such as a PropertyGrid
  ''' to group and describe these events. They have no effect on when or whether an event is raised.
  ''' </summary>
  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""RecommendedByID"" property changes.")> _
  Public Event RecommendedByIDChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""CourtFinalPlea"" property changes.")> _
  Public Event CourtFinalPleaChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""DisplayOrder"" property changes.")> _
  Public Event DisplayOrderChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""ProbationConditions"" property changes.")> _
  Public Event ProbationConditionsChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""ConfinementStartDate"" property changes.")> _
  Public Event ConfinementStartDateChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""MandateDate"" property changes.")> _
  Public Event MandateDateChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""JudgeID"" property changes.")> _
  Public Event JudgeIDChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""ProbationStartDate"" property changes.")> _
  Public Event ProbationStartDateChanged As EventHandler

  <System.ComponentModel.CategoryAttribute("Field Change Events"), System.ComponentModel.DescriptionAttribute("Event fired when the value in the ""ProbationEndDate"" property changes.")> _
  Public Event ProbationEndDateChanged As EventHandler

#End Region ' Field Changed Events

#Region "Public Virtual Property<T>"

  ''' <summary>
  ''' This is the only property in this group marked PrimaryKey:=True. Its MaxLength of 4 is the
  ''' byte size of the int native type, not a character limit, so no setter check enforces it.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PrimaryKey", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentenceTemplateID")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("PrimaryKey")> _
  Public Overridable Property SentenceTemplateID As Integer
    Get
      Return _SentenceTemplateID
    End Get
    Set(ByVal value As Integer)
      ' Assigning the current value returns at once, without calling ValueChanged or raising the
      ' event. Repeated assignments of the same key therefore leave change tracking untouched.
      If _SentenceTemplateID <> value Then

        ' ValueChanged runs before the field is overwritten, so the old value it receives is still
        ' the stored one. Moving the call below the assignment would pass the new value twice and
        ' lose the original.
        ValueChanged("SentenceTemplateID", _SentenceTemplateID, value)
        _SentenceTemplateID = value
        ' The flag gates only the event. The value is stored and ValueChanged is called whether or
        ' not _bSuppressDirty is set.
        If _bSuppressDirty = False Then
          RaiseEvent SentenceTemplateIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID from tblCourtType to link SentenceTemplate to courttypes.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("CourtTypeID from tblCourtType to link SentenceTemplate to courttypes.")> _
  Public Overridable Property CourtTypeID As Integer
    Get
      Return _CourtTypeID
    End Get
    Set(ByVal value As Integer)
      If _CourtTypeID <> value Then

        ' The same order as the key applies: record the change, store it, then notify. Listeners
        ' of the changed event therefore read the new CourtTypeID from the property.
        ValueChanged("CourtTypeID", _CourtTypeID, value)
        _CourtTypeID = value
        If _bSuppressDirty = False Then
          RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' StatuteID and CourtStatuteID are separate columns with separate setters. Assigning one never
  ''' updates the other.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link SentenceTemplate to statutes.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteID")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("StatuteID from tblStatute to link SentenceTemplate to statutes.")> _
  Public Overridable Property StatuteID As Integer
    Get
      Return _StatuteID
    End Get
    Set(ByVal value As Integer)
      If _StatuteID <> value Then

        ValueChanged("StatuteID", _StatuteID, value)
        _StatuteID = value
        If _bSuppressDirty = False Then
          RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The setter repeats this MaxLength of 255 as a literal, so both must be kept equal if the
  ''' column size changes.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of this sentence template.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TemplateName")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Name of this sentence template.")> _
  Public Overridable Property TemplateName As String
    Get
      Return _TemplateName
    End Get
    Set(ByVal value As String)
      ' Visual Basic string comparison treats Nothing and "" as equal, so assigning Nothing to
      ' an empty field is a no-op. Any other Nothing is stored as an empty string, which clears
      ' the field. The check compares the untrimmed input, so assigning "Smith "
      ' over a stored "Smith" counts as a change every time.
      If _TemplateName <> value Then
        If value Is Nothing Then value = String.Empty
        ' Length is measured before trimming. For example, 250 characters followed by 10 spaces is
        ' 260 and throws, even though the trimmed text would be 250 and fit. The throw happens
        ' before ValueChanged, so the field and change tracking stay as they were.
        If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ' ValueChanged gets the untrimmed input while the field gets the trimmed copy. For input "
        ' Smith", the recorded new value keeps the leading spaces but the stored value does not.
        ValueChanged("TemplateName", _TemplateName, value)
        ' Trim removes leading and trailing white space, so an input made only of spaces stores an
        ' empty string and still raises the event.
        _TemplateName = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent TemplateNameChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The DefaultValue here is descriptive metadata only. The setter never applies it, and assigning
  ''' 0 follows the ordinary compare-and-store path.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="StatuteID from tblStatute to link sentencing statute violation to charge record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtStatuteID")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("StatuteID from tblStatute to link sentencing statute violation to charge record.")> _
  Public Overridable Property CourtStatuteID As Integer
    Get
      Return _CourtStatuteID
    End Get
    Set(ByVal value As Integer)
      If _CourtStatuteID <> value Then

        ValueChanged("CourtStatuteID", _CourtStatuteID, value)
        _CourtStatuteID = value
        If _bSuppressDirty = False Then
          RaiseEvent CourtStatuteIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The setter does not check values against the one-letter codes listed in the description. Any
  ''' text up to 50 characters is accepted and stored trimmed.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Charge Status (Court Phase) (pg 82) S - Same, E- New, R - Reduced, A - Amended, N - Not Applicable", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeStatus")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("OBTS Data Element:  Charge Status (Court Phase) (pg 82) S - Same, E- New, R - Reduced, A - Amended, N - Not Applicable")> _
  Public Overridable Property CourtChargeStatus As String
    Get
      Return _CourtChargeStatus
    End Get
    Set(ByVal value As String)
      ' This follows the same rules as TemplateName: Nothing clears a field that holds text,
      ' and the comparison uses untrimmed text.
      If _CourtChargeStatus <> value Then
        If value Is Nothing Then value = String.Empty
        ' The 50-character limit applies to the untrimmed input. A one-letter code padded past 50
        ' characters throws even though only one character would be stored.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ValueChanged("CourtChargeStatus", _CourtChargeStatus, value)
        ' Because the stored value is trimmed but the comparison is not, assigning " S" over a
        ' stored "S" repeats ValueChanged and the event each time.
        _CourtChargeStatus = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtChargeStatusChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' A MaxLength of 8 is the byte size of the datetime native type. Like the integer columns, there
  ''' is no length check in the setter.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Court Decision Date - Unit (pg 98)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CourtDecisionDate")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("OBTS Data Element:  Court Decision Date - Unit (pg 98)")> _
  Public Overridable Property CourtDecisionDate As Date
    Get
      Return _CourtDecisionDate
    End Get
    Set(ByVal value As Date)
      ' DateTime inequality compares ticks only. Two values that differ only in Kind count as
      ' equal and trigger neither ValueChanged nor the event.
      If _CourtDecisionDate <> value Then

        ValueChanged("CourtDecisionDate", _CourtDecisionDate, value)
        ' Any Date is stored as given. The setter applies no range check, so a value the datetime
        ' column cannot hold is accepted here.
        _CourtDecisionDate = value
        If _bSuppressDirty = False Then
          RaiseEvent CourtDecisionDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' As with CourtChargeStatus, the setter accepts any text up to 50 characters, whatever codes the
  ''' description lists.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtActionTaken")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate")> _
  Public Overridable Property CourtActionTaken As String
    Get
      Return _CourtActionTaken
    End Get
    Set(ByVal value As String)
      ' Nothing clears the field unless it is already empty, and a value that differs only by
      ' surrounding spaces still raises the event.
      If _CourtActionTaken <> value Then
        If value Is Nothing Then value = String.Empty
        ' The check runs on the value after Nothing becomes an empty string, so a Nothing input
        ' can never throw here.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ValueChanged("CourtActionTaken", _CourtActionTaken, value)
        ' Listeners raised below read the trimmed value through the getter, not the text the
        ' caller passed in.
        _CourtActionTaken = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtActionTakenChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User defined charge description for court phase", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtStatuteDescription")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("User defined charge description for court phase")> _
  Public Overridable Property CourtStatuteDescription As String
    Get
      Return _CourtStatuteDescription
    End Get
    Set(ByVal value As String)
      ' This follows the same string rules as the other text setters: Nothing is compared as an
      ' empty string and clears a non-empty description, and untrimmed input is compared with the
      ' trimmed stored text.
      If _CourtStatuteDescription <> value Then
        If value Is Nothing Then value = String.Empty
        ' This column allows 255 characters, unlike the 50 allowed for the level, degree and
        ' offense-character columns.
        If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ' For a description of "Theft " replacing "Theft", the call records old "Theft" and new
        ' "Theft ", and the field ends up unchanged after Trim.
        ValueChanged("CourtStatuteDescription", _CourtStatuteDescription, value)
        _CourtStatuteDescription = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtStatuteDescriptionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' The 50 in MaxLength matches the literal limit checked in the setter, and the two must be
  ''' changed together.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge level for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeLevel")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Charge level for court phase.")> _
  Public Overridable Property CourtChargeLevel As String
    Get
      Return _CourtChargeLevel
    End Get
    Set(ByVal value As String)
      ' Nothing clears the field here unless the stored level is empty.
      If _CourtChargeLevel <> value Then
        If value Is Nothing Then value = String.Empty
        ' Input longer than 50 characters throws MaxLengthExceededException with the table name
        ' and the setter's method name, and nothing is recorded or raised.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ValueChanged("CourtChargeLevel", _CourtChargeLevel, value)
        _CourtChargeLevel = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtChargeLevelChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' This uses the same 50-character varchar layout as CourtChargeLevel, with an independent setter
  ''' and event.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Charge Degree for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtChargeDegree")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("Charge Degree for court phase.")> _
  Public Overridable Property CourtChargeDegree As String
    Get
      Return _CourtChargeDegree
    End Get
    Set(ByVal value As String)
      ' Nothing clears the field here unless the stored degree is empty.
      If _CourtChargeDegree <> value Then
        If value Is Nothing Then value = String.Empty
        ' The limit is checked before trimming, so surrounding spaces count toward the 50
        ' characters.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ValueChanged("CourtChargeDegree", _CourtChargeDegree, value)
        _CourtChargeDegree = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtChargeDegreeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' This is the last column in this group and is handled exactly like the other 50-character
  ''' court-phase text fields.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="General offense character for court phase.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtGeneralOffenseCharacter")> _
  <System.ComponentModel.CategoryAttribute("Database Fields"), System.ComponentModel.DescriptionAttribute("General offense character for court phase.")> _
  Public Overridable Property CourtGeneralOffenseCharacter As String
    Get
      Return _CourtGeneralOffenseCharacter
    End Get
    Set(ByVal value As String)
      ' Nothing clears the field here unless the stored value is empty.
      If _CourtGeneralOffenseCharacter <> value Then
        If value Is Nothing Then value = String.Empty
        ' An oversize value throws before ValueChanged, so a caller that catches the exception
        ' finds the previous value still stored.
        If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

        ValueChanged("CourtGeneralOffenseCharacter", _CourtGeneralOffenseCharacter, value)
        ' The trimmed copy is stored after ValueChanged has already seen the untrimmed one, so
        ' tracked and stored values can differ only by surrounding white space.
        _CourtGeneralOffenseCharacter = value.Trim
        If _bSuppressDirty = False Then
          RaiseEvent CourtGeneralOffenseCharacterChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property
#End Region ' Public Property<T>

End Class ' cBaseSentenceTemplate
