' Maps the columns of tblCaseChargeSentence onto properties of an abstract business class, with
' DBColumn metadata (column name, DbType, native type, length, default, key flag) and designer
' attributes on each property. Every setter runs the same steps: compare with the stored value,
' stop if equal, normalise and length-check strings, call ValueChanged with the old and new
' values, store the value, then raise the matching Changed event unless _bSuppressDirty is set.
' ValueChanged must run before the backing field is overwritten, because it is handed the field
' itself as the old value. _bSuppressDirty is read by every setter but is never set here.
Imports FENRIZA.Constants
Imports System.Windows.Forms
Imports FENRIZA.Utilities

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Interfaces.BusinessLogic

Imports FENRIZA.eRecord
Imports FENRIZA.SharedRemoting
Imports ElvaRo

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Event Exposure and FieldChange "

    ''' <summary>
    ''' The Description and Category attributes only shape how designers such as a property grid
    ''' list this event. In the setters below, each Changed event is raised with EventArgs.Empty
    ''' after the field is stored, so a handler gets neither old nor new value and must read the
    ''' property to see it.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DLModificationCode"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event DLModificationCodeChanged As EventHandler
    ''' <summary>
    ''' These three events follow the same Changed naming as the events the setters raise, but none
    ''' of the setters here raises them.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""MandateDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event MandateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationEndDate"" property changes."), _
    System.ComponentModel.Category("Field Change Events")> _
    Public Event ProbationEndDateChanged As EventHandler

#End Region ' Event Exposure and FieldChange

#Region " Database Fields "

    ''' <summary>
    ''' This is the only property here with PrimaryKey:=True. Its description text appears in both
    ''' DBColumn and ComponentModel.Description, and the two are separate strings, so editing one
    ''' leaves the other unchanged.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
        Description:="Primary key for tblCaseChargeSentence", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
        ColumnName:="CaseChargeSentenceID")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Primary key for tblCaseChargeSentence")> _
    Public Overridable Property CaseChargeSentenceID() As Integer
        Get
            Return _CaseChargeSentenceID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the key it already holds exits here, so the cached collection below is
            ' kept rather than cleared.
            If _CaseChargeSentenceID <> Value Then
                ' Clear Any Foreign Parent Collections
                _FKT_CaseChargeSentenceProbationConditions = Nothing
                ' At this point _CaseChargeSentenceID still holds the old key, so ValueChanged
                ' sees the pair old then new. Swapping this line with the assignment would pass
                ' the new key twice.
                ValueChanged("CaseChargeSentenceID", _CaseChargeSentenceID, Value)
                _CaseChargeSentenceID = Value
                ' _bSuppressDirty gates only the event. ValueChanged and the store above still run
                ' while it is set.
                If Not _bSuppressDirty Then
                    RaiseEvent CaseChargeSentenceIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Unlike the key setter above, changing this link does not clear
    ''' _FKT_CaseChargeSentenceProbationConditions or any other cached collection.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="ID from tblCaseCharge to which this record is related.", _
        MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
        ColumnName:="CaseChargeID")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("ID from tblCaseCharge to which this record is related.")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer passes, including 0 or a negative number, because the setter does no
            ' range or existence check.
            If _CaseChargeID <> Value Then
                ValueChanged("CaseChargeID", _CaseChargeID, Value)
                _CaseChargeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The description names REVOKE or REINSTATED, but the setter accepts any text of up to 50
    ''' characters, so a value such as "REVOKED" is stored unchanged.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Action taken upon the sentence (REVOKE or REINSTATED)", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="SentenceAction")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Action taken upon the sentence (REVOKE or REINSTATED)")> _
    Public Overridable Property SentenceAction() As String
        Get
            Return _SentenceAction
        End Get
        Set(ByVal Value As String)
            ' VB's string <> treats Nothing and "" as equal, so setting Nothing while the field
            ' holds "" (or the reverse) counts as no change, and neither ValueChanged nor the
            ' event runs.
            If _SentenceAction <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' Length is checked before trimming, so 49 characters plus two trailing spaces
                ' (51) throw, even though only 49 would be stored. A Nothing Value over stored
                ' text has become an empty string by the time Value.Length is read. The exception
                ' reports the setter's method name, set_SentenceAction, along with the table
                ' name.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' ValueChanged gets the untrimmed Value. With "REVOKE" stored, setting "REVOKE "
                ' passes the guard, so ValueChanged receives ("REVOKE", "REVOKE ") and the event
                ' fires, yet the trim leaves the field as "REVOKE".
                ValueChanged("SentenceAction", _SentenceAction, Value)
                _SentenceAction = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceActionChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Date comparison includes the time of day, so two values on the same day a minute apart count
    ''' as a change and reach ValueChanged.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="Date the sentence was performed.", _
        MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
        ColumnName:="SentenceActionDate")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Date the sentence was performed.")> _
    Public Overridable Property SentenceActionDate() As Date
        Get
            Return _SentenceActionDate
        End Get
        Set(ByVal Value As Date)
            ' Date is a value type, so there is no Nothing case here, unlike the string setters.
            If _SentenceActionDate <> Value Then
                ValueChanged("SentenceActionDate", _SentenceActionDate, Value)
                _SentenceActionDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceActionDateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The setter changes only this object's flag. No other sentence record for the charge is read
    ''' or updated here.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, _
        Description:="Flag to indicate whether or not this sentence info is the active sentence info for the charge.", _
        MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, _
        ColumnName:="Active")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Flag to indicate whether or not this sentence info is the active sentence info for the charge.")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' Setting the flag to the value it already holds is ignored, so repeated assignments
            ' of True raise no events.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The value is stored exactly as given, with no comparison against SentenceImposedDate or any
    ''' other date in this class.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Court Decision Date - Unit (pg 98)", _
        MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
        ColumnName:="CourtDecisionDate")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Court Decision Date - Unit (pg 98)")> _
    Public Overridable Property CourtDecisionDate() As Date
        Get
            Return _CourtDecisionDate
        End Get
        Set(ByVal Value As Date)
            If _CourtDecisionDate <> Value Then
                ValueChanged("CourtDecisionDate", _CourtDecisionDate, Value)
                _CourtDecisionDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CourtDecisionDateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The description lists single-letter codes, but the column and setter allow up to 50
    ''' characters and check none of the letters, so "G", "GX" or any other text of length 50 or
    ''' less is accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="CourtActionTaken")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Court Action Taken - Unit (pg 99) A - Acquitted, I - Acquitted by Reason of Insanity, D - Dismissed Upon Payment of Restitution/Court Cost, T - Dismissed Speedy Trial, M - Mentally/Physically Unable to Stand Trial, G - Adjudicated Guilty/Delinquent in Juvenile Court, H - Pre-Trial Diversion, W - Adjudication Withheld, V - Change of Venue, Z - Extradition, K - Adjudged Delinquent, B - Bond Estreature, X - Stipulated Deportation, Q - Waived to adult court, Y - Decline to Adjudicate")> _
    Public Overridable Property CourtActionTaken() As String
        Get
            Return _CourtActionTaken
        End Get
        Set(ByVal Value As String)
            If _CourtActionTaken <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' The literal 50 here matches MaxLength:=50 in the DBColumn attribute above. The
                ' two are not linked, so changing the column width means editing both.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CourtActionTaken", _CourtActionTaken, Value)
                ' Surrounding spaces are removed only after the length check, so " G " is stored
                ' as "G".
                _CourtActionTaken = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtActionTakenChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' DefaultValue is attribute metadata in SQL Server's parenthesised default form. The setter
    ''' never applies it and stores whatever Integer it is given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Name of Defendant at Final Disposition (pg 9)", _
        MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="DispositionPartyNameID")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Name of Defendant at Final Disposition (pg 9)")> _
    Public Overridable Property DispositionPartyNameID() As Integer
        Get
            Return _DispositionPartyNameID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning 0 over a non-zero ID is an ordinary change here, because 0 gets no special
            ' treatment.
            If _DispositionPartyNameID <> Value Then
                ValueChanged("DispositionPartyNameID", _DispositionPartyNameID, Value)
                _DispositionPartyNameID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DispositionPartyNameIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' This date and SentenceEffectiveDate below are stored independently, so an effective date
    ''' earlier than the imposed date is accepted.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Date Sentence Imposed (pg 105)", _
        MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
        ColumnName:="SentenceImposedDate")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Date Sentence Imposed (pg 105)")> _
    Public Overridable Property SentenceImposedDate() As Date
        Get
            Return _SentenceImposedDate
        End Get
        Set(ByVal Value As Date)
            If _SentenceImposedDate <> Value Then
                ValueChanged("SentenceImposedDate", _SentenceImposedDate, Value)
                _SentenceImposedDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceImposedDateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' As with every setter here, the event fires only after the new date is in the field, so a
    ''' handler reading SentenceEffectiveDate sees the new value.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Sentence Effective Date (pg 106)", _
        MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
        ColumnName:="SentenceEffectiveDate")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Sentence Effective Date (pg 106)")> _
    Public Overridable Property SentenceEffectiveDate() As Date
        Get
            Return _SentenceEffectiveDate
        End Get
        Set(ByVal Value As Date)
            If _SentenceEffectiveDate <> Value Then
                ValueChanged("SentenceEffectiveDate", _SentenceEffectiveDate, Value)
                _SentenceEffectiveDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceEffectiveDateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Any Integer is stored, because the setter does no lookup against a judge record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Judge at Sentencing (pg 107)", _
        MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="JudgeID")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Judge at Sentencing (pg 107)")> _
    Public Overridable Property JudgeID() As Integer
        Get
            Return _JudgeID
        End Get
        Set(ByVal Value As Integer)
            If _JudgeID <> Value Then
                ValueChanged("JudgeID", _JudgeID, Value)
                _JudgeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The value is a month count per the description. Any Integer is stored, and the DefaultValue
    ''' text is not applied by the setter.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Jurisdiction Retained (pg 108), Total # of months the court retains jurisdiction over the defendant.", _
        MaxLength:=4, DefaultValue:="((8888))", NativeType:="int", OBTS:=False, _
        ColumnName:="JurisdictionRetained")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Jurisdiction Retained (pg 108), Total # of months the court retains jurisdiction over the defendant.")> _
    Public Overridable Property JurisdictionRetained() As Integer
        Get
            Return _JurisdictionRetained
        End Get
        Set(ByVal Value As Integer)
            If _JurisdictionRetained <> Value Then
                ValueChanged("JurisdictionRetained", _JurisdictionRetained, Value)
                _JurisdictionRetained = Value
                If Not _bSuppressDirty Then
                    RaiseEvent JurisdictionRetainedChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The description lists 1, 2, 3, 4 and 8, and the DefaultValue expression is 8, the N/A entry.
    ''' The setter does not restrict the value, so 5 or -1 is stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A", _
        MaxLength:=4, DefaultValue:="((8))", NativeType:="int", OBTS:=False, _
        ColumnName:="SentenceStatus")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A")> _
    Public Overridable Property SentenceStatus() As Integer
        Get
            Return _SentenceStatus
        End Get
        Set(ByVal Value As Integer)
            If _SentenceStatus <> Value Then
                ValueChanged("SentenceStatus", _SentenceStatus, Value)
                _SentenceStatus = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceStatusChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' This case number is not cleared or checked when SentenceStatus changes, so it stays set even
    ''' if the status moves away from concurrent.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="For concurrent Charges, the case number that it is related to (For in court)", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="SentenceStatusCaseNumber")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("For concurrent Charges, the case number that it is related to (For in court)")> _
    Public Overridable Property SentenceStatusCaseNumber() As String
        Get
            Return _SentenceStatusCaseNumber
        End Get
        Set(ByVal Value As String)
            If _SentenceStatusCaseNumber <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ' A 50-character number padded with one trailing space (51) throws here, even
                ' though the trimmed text would fit.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("SentenceStatusCaseNumber", _SentenceStatusCaseNumber, Value)
                _SentenceStatusCaseNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceStatusCaseNumberChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The count is independent of SentenceStatusCaseNumber. Either can be set without the other,
    ''' and no range is enforced.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Charge count for the sentence status (For in court)", _
        MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="SentenceStatusChargeCount")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Charge count for the sentence status (For in court)")> _
    Public Overridable Property SentenceStatusChargeCount() As Integer
        Get
            Return _SentenceStatusChargeCount
        End Get
        Set(ByVal Value As Integer)
            If _SentenceStatusChargeCount <> Value Then
                ValueChanged("SentenceStatusChargeCount", _SentenceStatusChargeCount, Value)
                _SentenceStatusChargeCount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceStatusChargeCountChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' MaxLength:=-1 marks an unbounded varchar. This is the only string setter here with no length
    ''' check, so text of any size reaches ValueChanged and the field.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Allows for special notes and conditions to be added to any sentence.", _
        MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="SentenceNotes")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Allows for special notes and conditions to be added to any sentence.")> _
    Public Overridable Property SentenceNotes() As String
        Get
            Return _SentenceNotes
        End Get
        Set(ByVal Value As String)
            ' Because Nothing and "" compare equal under VB's <>, setting Nothing over empty notes
            ' is treated as no change.
            If _SentenceNotes <> Value Then
                If Value Is Nothing Then Value = String.Empty
                ValueChanged("SentenceNotes", _SentenceNotes, Value)
                ' Setting Nothing over existing notes arrives here as an empty string, so
                ' ValueChanged is called with "" and the notes are cleared.
                _SentenceNotes = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent SentenceNotesChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same steps as the other 50-character strings: Nothing becomes "", length is checked on the
    ''' untrimmed text, and the trimmed text is stored.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Court Docket Number (pg 110)", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="CourtDocketNumber")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Court Docket Number (pg 110)")> _
    Public Overridable Property CourtDocketNumber() As String
        Get
            Return _CourtDocketNumber
        End Get
        Set(ByVal Value As String)
            If _CourtDocketNumber <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CourtDocketNumber", _CourtDocketNumber, Value)
                _CourtDocketNumber = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CourtDocketNumberChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Paired with MinConfinementYears, MinConfinementMonths and MinConfinementDays below, but the
    ''' setter stores the code without reading or checking them.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code for Minimum Confinement (If applicable)", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="MinConfinementCode")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Code for Minimum Confinement (If applicable)")> _
    Public Overridable Property MinConfinementCode() As String
        Get
            Return _MinConfinementCode
        End Get
        Set(ByVal Value As String)
            If _MinConfinementCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("MinConfinementCode", _MinConfinementCode, Value)
                _MinConfinementCode = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent MinConfinementCodeChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Stored independently of MinConfinementCode and the Max length fields, so a maximum code can
    ''' be set with no minimum or with both left empty.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code for Maximum Confinement (If applicable)", _
        MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="MaxConfinementCode")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Code for Maximum Confinement (If applicable)")> _
    Public Overridable Property MaxConfinementCode() As String
        Get
            Return _MaxConfinementCode
        End Get
        Set(ByVal Value As String)
            If _MaxConfinementCode <> Value Then
                If Value Is Nothing Then Value = String.Empty
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName(), System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("MaxConfinementCode", _MaxConfinementCode, Value)
                _MaxConfinementCode = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent MaxConfinementCodeChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Decimal equality ignores scale, so with 2.0 stored, setting 2.00 fails the &lt;&gt; test and
    ''' the stored 2.0 is kept with no ValueChanged call.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
        Description:="OBTS Data Element: Minimum Length of Confinement (pg 112) in Years", _
        MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, _
        ColumnName:="MinConfinementYears")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Minimum Length of Confinement (pg 112) in Years")> _
    Public Overridable Property MinConfinementYears() As Decimal
        Get
            Return _MinConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            If _MinConfinementYears <> Value Then
                ValueChanged("MinConfinementYears", _MinConfinementYears, Value)
                _MinConfinementYears = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MinConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Years, months and days are kept as separate values and never normalised, so 1 year plus 18
    ''' months stays 1 and 18 rather than becoming 2 and 6.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month", _
        MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, _
        ColumnName:="MinConfinementMonths")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Minimum  Length of Confinement (pg 112) in Month")> _
    Public Overridable Property MinConfinementMonths() As Decimal
        Get
            Return _MinConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            If _MinConfinementMonths <> Value Then
                ValueChanged("MinConfinementMonths", _MinConfinementMonths, Value)
                _MinConfinementMonths = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MinConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Fractions are allowed because the type is Decimal, so 0.5 days is stored as given, and
    ''' negative values pass too.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
        Description:="OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days", _
        MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, _
        ColumnName:="MinConfinementDays")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element: Minimum  Length of Confinement (pg 112) in Days")> _
    Public Overridable Property MinConfinementDays() As Decimal
        Get
            Return _MinConfinementDays
        End Get
        Set(ByVal Value As Decimal)
            If _MinConfinementDays <> Value Then
                ValueChanged("MinConfinementDays", _MinConfinementDays, Value)
                _MinConfinementDays = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MinConfinementDaysChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The maximum parts are not compared with the minimum parts, so MaxConfinementYears 1 with
    ''' MinConfinementYears 3 is accepted.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years", _
        MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, _
        ColumnName:="MaxConfinementYears")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Years")> _
    Public Overridable Property MaxConfinementYears() As Decimal
        Get
            Return _MaxConfinementYears
        End Get
        Set(ByVal Value As Decimal)
            If _MaxConfinementYears <> Value Then
                ValueChanged("MaxConfinementYears", _MaxConfinementYears, Value)
                _MaxConfinementYears = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MaxConfinementYearsChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Last of the confinement parts. Like the others, it raises MaxConfinementMonthsChanged only
    ''' when _bSuppressDirty is False, and ValueChanged runs in both cases.
    ''' </summary>
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, _
        Description:="OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months", _
        MaxLength:=9, DefaultValue:="((0))", NativeType:="decimal", OBTS:=False, _
        ColumnName:="MaxConfinementMonths")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("OBTS Data Element:  Maximum Length of Confinement (pg 112) in Months")> _
    Public Overridable Property MaxConfinementMonths() As Decimal
        Get
            Return _MaxConfinementMonths
        End Get
        Set(ByVal Value As Decimal)
            If _MaxConfinementMonths <> Value Then
                ValueChanged("MaxConfinementMonths", _MaxConfinementMonths, Value)
                _MaxConfinementMonths = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MaxConfinementMonthsChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

#End Region  'Database Fields

End Class ' cBaseCaseChargeSentence
