' The partial class declares the database-mapped case columns: case type and numbering, OBTS
' reporting dates and codes, probation, reopen, collections, transfer and disposition data. Each
' column is an overridable property backed by a private field, and every setter follows the same
' path. An equal value is ignored. Otherwise ValueChanged receives the old and new values while
' the field still holds the old one, the new value is stored, and the property's own Changed event
' is raised unless _bSuppressDirty is True. String setters also reject values longer than 50
' characters before anything changes, and store the trimmed text. The DBColumn attribute carries
' the column name, native SQL type, size and default, while the ComponentModel attributes group
' each property under "Database Fields" for designer tools such as a PropertyGrid.
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Imports FENRIZA.Interfaces
Imports FENRIZA.Interfaces.Data

Partial Public MustInherit Class cBaseCase
    Inherits FENRIZABaseClassItem

#Region " Public Db Properties "

    ''' <summary>
    ''' The attribute marks the column Unsigned and OBTS, but the property is a signed Integer. The
    ''' setter stores any value, negatives included, so the flag only describes the column and
    ''' enforces nothing here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="CaseTypeID", OBTS:=True, Unsigned:=True, MaxLength:=4, DefaultValue:="((0))", Description:="CaseTypeID from tblCaseType to indicate what type of case this is.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseTypeID from tblCaseType to indicate what type of case this is.")> _
    Public Overridable Property CaseTypeID() As Integer
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held is a no-op: ValueChanged is not called and no event
            ' fires. Repeated assignments from a bound control therefore produce nothing
            ' downstream.
            If _CaseTypeID <> Value Then
                ' ValueChanged runs before the assignment, so its second argument is still the old
                ' value. Moving the assignment above this call would pass the new value as both
                ' old and new.
                ValueChanged("CaseTypeID", _CaseTypeID, Value)
                _CaseTypeID = Value
                ' _bSuppressDirty only skips the event; ValueChanged has already run and the field
                ' is updated. The event is raised after the assignment, so handlers that read
                ' CaseTypeID see the new value.
                If _bSuppressDirty = False Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check that the ID exists in the branch table; 0, the column default, is
    ''' stored like any other value.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="CountyBranchID", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", Description:="CountyBranchID from tblCountyBranch indicating which branch location the case is maintained at.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CountyBranchID from tblCountyBranch indicating which branch location the case is maintained at.")> _
    Public Overridable Property CountyBranchID() As Integer
        Get
            Return _CountyBranchID
        End Get
        Set(ByVal Value As Integer)
            If _CountyBranchID <> Value Then
                ValueChanged("CountyBranchID", _CountyBranchID, Value)
                _CountyBranchID = Value
                ' The same suppression rule applies: with _bSuppressDirty True the branch change
                ' is still passed to ValueChanged but CountyBranchIDChanged is not raised.
                If _bSuppressDirty = False Then RaiseEvent CountyBranchIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The year is held apart from any open date, and nothing in this setter derives it or keeps
    ''' the two in step. Any Integer is accepted, for example 0 or 24, without checking that it is a
    ''' four-digit year.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="CaseOpenYear", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", Description:="Year the case was created, used in case number creation.  Can't rely on CaseOpenDate in case it is mistakenly changed to a different year.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Year the case was created, used in case number creation.  Can't rely on CaseOpenDate in case it is mistakenly changed to a different year.")> _
    Public Overridable Property CaseOpenYear() As Integer
        Get
            Return _CaseOpenYear
        End Get
        Set(ByVal Value As Integer)
            If _CaseOpenYear <> Value Then
                ValueChanged("CaseOpenYear", _CaseOpenYear, Value)
                _CaseOpenYear = Value
                If _bSuppressDirty = False Then RaiseEvent CaseOpenYearChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing here ties the sequence number to CountyBranchID or CaseOpenYear. Changing the branch
    ''' leaves this value untouched, and only an explicit assignment changes it.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="CaseSequenceNumber", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", Description:="Sequence number of the case.  Should be populated with the sequence number assigned when the case number is created the first time.  Any changes to the case number (i.e. CountyBranchID) should re-use the same sequence number.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Sequence number of the case.  Should be populated with the sequence number assigned when the case number is created the first time.  Any changes to the case number (i.e. CountyBranchID) should re-use the same sequence number.")> _
    Public Overridable Property CaseSequenceNumber() As Integer
        Get
            Return _CaseSequenceNumber
        End Get
        Set(ByVal Value As Integer)
            If _CaseSequenceNumber <> Value Then
                ValueChanged("CaseSequenceNumber", _CaseSequenceNumber, Value)
                _CaseSequenceNumber = Value
                If _bSuppressDirty = False Then RaiseEvent CaseSequenceNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text stored may be shorter than the text passed in, because the setter trims it. The
    ''' 50-character limit matches MaxLength in the attribute.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", ColumnName:="DefendantIdentifier", OBTS:=False, MaxLength:=50, DefaultValue:="", Description:="Defendant identifier of the defendant on the case.  Normally this is ""A"" on criminal cases unless it is a co-defendant case, then it would be ""B"", ""C"", etc.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Defendant identifier of the defendant on the case.  Normally this is ""A"" on criminal cases unless it is a co-defendant case, then it would be ""B"", ""C"", etc.")> _
    Public Overridable Property DefendantIdentifier() As String
        Get
            Return _DefendantIdentifier
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and "" as equal. Assigning "" to a field holding
            ' Nothing, or the reverse, is therefore a no-op with no ValueChanged call and no
            ' event.
            If _DefendantIdentifier <> Value Then
                ' The length is checked on the untrimmed value before any state changes. For
                ' example, a 52-character value with one leading and one trailing space is
                ' rejected, even though it would trim to 50. The exception receives the value, the
                ' limit, the table name and the current method's name, which for a VB property
                ' setter is "set_DefendantIdentifier".
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("DefendantIdentifier", _DefendantIdentifier, Value)
                ' Only the trimmed form is stored, while ValueChanged was given the value as
                ' passed. For example, with the field holding "A", assigning " A " passes the
                ' inequality check, so ValueChanged gets "A" and " A " and the event fires, yet
                ' the field still ends up "A".
                _DefendantIdentifier = Value.Trim()
                If _bSuppressDirty = False Then RaiseEvent DefendantIdentifierChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so the property can never hold Nothing; an unset date is whatever
    ''' value the backing field holds.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="CapiasDate", OBTS:=True, MaxLength:=8, DefaultValue:="", Description:="OBTS Data Element:  Date capias/warrant/pck-up order/custody order was issued (pg 40).")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Date capias/warrant/pck-up order/custody order was issued (pg 40).")> _
    Public Overridable Property CapiasDate() As Date
        Get
            Return _CapiasDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares the full date and time. The same day with a different time
            ' of day counts as a change and reaches ValueChanged.
            If _CapiasDate <> Value Then
                ValueChanged("CapiasDate", _CapiasDate, Value)
                _CapiasDate = Value
                If _bSuppressDirty = False Then RaiseEvent CapiasDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="RearrestDate", OBTS:=True, MaxLength:=8, DefaultValue:="", Description:="OBTS Data Element:  Date of Rearrest (pg 41)")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Date of Rearrest (pg 41)")> _
    Public Overridable Property RearrestDate() As Date
        Get
            Return _RearrestDate
        End Get
        Set(ByVal Value As Date)
            If _RearrestDate <> Value Then
                ValueChanged("RearrestDate", _RearrestDate, Value)
                _RearrestDate = Value
                If _bSuppressDirty = False Then RaiseEvent RearrestDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description lists codes 1 to 3, but the setter has no range check. 0, the column
    ''' default, or any other Integer such as 7 is stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="TrialType", OBTS:=True, MaxLength:=4, DefaultValue:="((0))", Description:="OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Court Type of Trial (pg 103) 1 - None, 2 - Jury Trial, 3 - Non-Jury")> _
    Public Overridable Property TrialType() As Integer
        Get
            Return _TrialType
        End Get
        Set(ByVal Value As Integer)
            ' Plain Integer comparison means reassigning the current code, for example 2 over 2,
            ' raises nothing.
            If _TrialType <> Value Then
                ValueChanged("TrialType", _TrialType, Value)
                _TrialType = Value
                If _bSuppressDirty = False Then RaiseEvent TrialTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The flag is independent of ProbationStartDate and ProbationEndDate. Setting an end date does
    ''' not clear it, and clearing it does not touch either date.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, NativeType:="bit", ColumnName:="ActiveProbation", OBTS:=True, MaxLength:=1, DefaultValue:="((0))", Description:="Indicates if this case is on active probation.  Used when assigning judges to felony cases.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if this case is on active probation.  Used when assigning judges to felony cases.")> _
    Public Overridable Property ActiveProbation() As Boolean
        Get
            Return _ActiveProbation
        End Get
        Set(ByVal Value As Boolean)
            If _ActiveProbation <> Value Then
                ValueChanged("ActiveProbation", _ActiveProbation, Value)
                _ActiveProbation = Value
                If _bSuppressDirty = False Then RaiseEvent ActiveProbationChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' No ordering is enforced against ProbationEndDate here; each date is accepted on its own.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="ProbationStartDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="Date defendant started probation.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date defendant started probation.")> _
    Public Overridable Property ProbationStartDate() As Date
        Get
            Return _ProbationStartDate
        End Get
        Set(ByVal Value As Date)
            If _ProbationStartDate <> Value Then
                ValueChanged("ProbationStartDate", _ProbationStartDate, Value)
                _ProbationStartDate = Value
                If _bSuppressDirty = False Then RaiseEvent ProbationStartDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check that the end date falls on or after ProbationStartDate.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="ProbationEndDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="Date defendant was released from probation.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date defendant was released from probation.")> _
    Public Overridable Property ProbationEndDate() As Date
        Get
            Return _ProbationEndDate
        End Get
        Set(ByVal Value As Date)
            If _ProbationEndDate <> Value Then
                ValueChanged("ProbationEndDate", _ProbationEndDate, Value)
                _ProbationEndDate = Value
                If _bSuppressDirty = False Then RaiseEvent ProbationEndDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Booleans compare by value, so assigning False to a field already False is ignored like any
    ''' other equal value.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, NativeType:="bit", ColumnName:="ActiveProcess", OBTS:=False, MaxLength:=1, DefaultValue:="((0))", Description:="Bit field indicating if the case is in a state of active process.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Bit field indicating if the case is in a state of active process.")> _
    Public Overridable Property ActiveProcess() As Boolean
        Get
            Return _ActiveProcess
        End Get
        Set(ByVal Value As Boolean)
            If _ActiveProcess <> Value Then
                ValueChanged("ActiveProcess", _ActiveProcess, Value)
                _ActiveProcess = Value
                If _bSuppressDirty = False Then RaiseEvent ActiveProcessChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The stored code is the trimmed text, and the setter does not check it against the custody
    ''' location lookup. Any string of up to 50 characters is accepted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", ColumnName:="CustodyLocationCode", OBTS:=True, MaxLength:=50, DefaultValue:="", Description:="Location of the Primary Defendant's Custody location (From tblLookup.CustodyLocation)")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Location of the Primary Defendant's Custody location (From tblLookup.CustodyLocation)")> _
    Public Overridable Property CustodyLocationCode() As String
        Get
            Return _CustodyLocationCode
        End Get
        Set(ByVal Value As String)
            If _CustodyLocationCode <> Value Then
                ' As in the other string setters, the limit applies to the raw value, so
                ' surrounding whitespace counts toward the 50 characters.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CustodyLocationCode", _CustodyLocationCode, Value)
                _CustodyLocationCode = Value.Trim()
                If _bSuppressDirty = False Then RaiseEvent CustodyLocationCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ReOpenDate, ReOpenReason and ReOpenCloseDate are set independently. Setting a reopen date
    ''' neither requires a reason nor resets the close date.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="ReOpenDate", OBTS:=True, MaxLength:=8, DefaultValue:="", Description:="OBTS Data Element:  Date Charge Reopened - Unit (pg 132)")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Date Charge Reopened - Unit (pg 132)")> _
    Public Overridable Property ReOpenDate() As Date
        Get
            Return _ReOpenDate
        End Get
        Set(ByVal Value As Date)
            If _ReOpenDate <> Value Then
                ValueChanged("ReOpenDate", _ReOpenDate, Value)
                _ReOpenDate = Value
                If _bSuppressDirty = False Then RaiseEvent ReOpenDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The description defines single-letter codes (V, P, O, N), but the setter only enforces
    ''' length. A value such as "X" or a full word is stored after trimming.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", ColumnName:="ReOpenReason", OBTS:=True, MaxLength:=50, DefaultValue:="", Description:="OBTS Data Element:  Reason Charge Reopened - Unit (pg 133)  V - Charge reopened due to a violation of probation/violation of community control warrant/summons being served.  P - Charge reopened due to a motion for post conviction relief being filed.  O - Charge reopened for any other reason, i.e., charge returned by an appellate court for further action.  This shall not include actions taken to terminate a charge resulting from the successful completion of a pre-trial diversion program, i.e., nolle prosequi, dismissal, etc.  N - Not Applicable - Charge has not been reopened.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Reason Charge Reopened - Unit (pg 133)  V - Charge reopened due to a violation of probation/violation of community control warrant/summons being served.  P - Charge reopened due to a motion for post conviction relief being filed.  O - Charge reopened for any other reason, i.e., charge returned by an appellate court for further action.  This shall not include actions taken to terminate a charge resulting from the successful completion of a pre-trial diversion program, i.e., nolle prosequi, dismissal, etc.  N - Not Applicable - Charge has not been reopened.")> _
    Public Overridable Property ReOpenReason() As String
        Get
            Return _ReOpenReason
        End Get
        Set(ByVal Value As String)
            If _ReOpenReason <> Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ReOpenReason", _ReOpenReason, Value)
                ' A reason padded with spaces, such as " V ", is stored as "V"; any later
                ' comparison of this field against a code sees the trimmed form.
                _ReOpenReason = Value.Trim()
                If _bSuppressDirty = False Then RaiseEvent ReOpenReasonChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' No check ties this date to ReOpenDate; a close date earlier than the reopen date is
    ''' accepted.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="ReOpenCloseDate", OBTS:=True, MaxLength:=8, DefaultValue:="", Description:="OBTS Data Element:  Date Reopened Charge was Closed - Unit (pg 134)")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("OBTS Data Element:  Date Reopened Charge was Closed - Unit (pg 134)")> _
    Public Overridable Property ReOpenCloseDate() As Date
        Get
            Return _ReOpenCloseDate
        End Get
        Set(ByVal Value As Date)
            If _ReOpenCloseDate <> Value Then
                ValueChanged("ReOpenCloseDate", _ReOpenCloseDate, Value)
                _ReOpenCloseDate = Value
                If _bSuppressDirty = False Then RaiseEvent ReOpenCloseDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' True means the waiver was made. The setter applies no other rule, and the change still
    ''' reaches ValueChanged even when _bSuppressDirty suppresses the event.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, NativeType:="bit", ColumnName:="WaiveSpeedyTrial", OBTS:=False, MaxLength:=1, DefaultValue:="((0))", Description:="Indicator that shows if a speedy trial was waived by the defendant or not, true means it was waived.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicator that shows if a speedy trial was waived by the defendant or not, true means it was waived.")> _
    Public Overridable Property WaiveSpeedyTrial() As Boolean
        Get
            Return _WaiveSpeedyTrial
        End Get
        Set(ByVal Value As Boolean)
            If _WaiveSpeedyTrial <> Value Then
                ValueChanged("WaiveSpeedyTrial", _WaiveSpeedyTrial, Value)
                _WaiveSpeedyTrial = Value
                If _bSuppressDirty = False Then RaiseEvent WaiveSpeedyTrialChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date and SentToCollectionAmount are separate columns, and setting one does not require
    ''' or change the other.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="SentToCollectionDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="Date this case was sent to Collections (a Collection Company).")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date this case was sent to Collections (a Collection Company).")> _
    Public Overridable Property SentToCollectionDate() As Date
        Get
            Return _SentToCollectionDate
        End Get
        Set(ByVal Value As Date)
            If _SentToCollectionDate <> Value Then
                ValueChanged("SentToCollectionDate", _SentToCollectionDate, Value)
                _SentToCollectionDate = Value
                If _bSuppressDirty = False Then RaiseEvent SentToCollectionDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute maps a Decimal to a money column. The setter does not round or range-check, so
    ''' a value with more than four decimal places or beyond the money range passes through
    ''' unchanged here.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, NativeType:="money", ColumnName:="SentToCollectionAmount", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="The amount of money that the collection company/department should collect.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The amount of money that the collection company/department should collect.")> _
    Public Overridable Property SentToCollectionAmount() As Decimal
        Get
            Return _SentToCollectionAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal inequality is numeric, so 100.0 and 100.00 are equal. Assigning one over the
            ' other is a no-op, and the field keeps the scale it already had.
            If _SentToCollectionAmount <> Value Then
                ValueChanged("SentToCollectionAmount", _SentToCollectionAmount, Value)
                _SentToCollectionAmount = Value
                If _bSuppressDirty = False Then RaiseEvent SentToCollectionAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other dates, this compares full date and time. Re-entering the same call date with
    ''' a different time is treated as a change.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="PIACallDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="Date defendant called in for PIA.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date defendant called in for PIA.")> _
    Public Overridable Property PIACallDate() As Date
        Get
            Return _PIACallDate
        End Get
        Set(ByVal Value As Date)
            If _PIACallDate <> Value Then
                ValueChanged("PIACallDate", _PIACallDate, Value)
                _PIACallDate = Value
                If _bSuppressDirty = False Then RaiseEvent PIACallDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Independent of PIACallDate; no ordering between the call and the forms being sent is
    ''' checked.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="PIAFormsSentDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="Date PIA forms sent to defendant.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date PIA forms sent to defendant.")> _
    Public Overridable Property PIAFormsSentDate() As Date
        Get
            Return _PIAFormsSentDate
        End Get
        Set(ByVal Value As Date)
            If _PIAFormsSentDate <> Value Then
                ValueChanged("PIAFormsSentDate", _PIAFormsSentDate, Value)
                _PIAFormsSentDate = Value
                If _bSuppressDirty = False Then RaiseEvent PIAFormsSentDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other ID columns, the attribute's DefaultValue is "", not "((0))". The setter
    ''' does not check that the target case exists or differs from this case.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="TransferredToCaseID", OBTS:=False, MaxLength:=4, DefaultValue:="", Description:="CaseID of the Case it was transferred to")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("CaseID of the Case it was transferred to")> _
    Public Overridable Property TransferredToCaseID() As Integer
        Get
            Return _TransferredToCaseID
        End Get
        Set(ByVal Value As Integer)
            ' A transfer target of 0 is stored like any other Integer, and nothing here treats it
            ' specially.
            If _TransferredToCaseID <> Value Then
                ValueChanged("TransferredToCaseID", _TransferredToCaseID, Value)
                _TransferredToCaseID = Value
                If _bSuppressDirty = False Then RaiseEvent TransferredToCaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set separately from TransferredToCaseID; recording a date does not require a target case, or
    ''' the reverse.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="TransferredDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="Date transferred occurred")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Date transferred occurred")> _
    Public Overridable Property TransferredDate() As Date
        Get
            Return _TransferredDate
        End Get
        Set(ByVal Value As Date)
            If _TransferredDate <> Value Then
                ValueChanged("TransferredDate", _TransferredDate, Value)
                _TransferredDate = Value
                If _bSuppressDirty = False Then RaiseEvent TransferredDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Free text up to 50 characters, trimmed on store. The setter does not restrict it to
    ''' particular election values.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", ColumnName:="SchoolElection", OBTS:=False, MaxLength:=50, DefaultValue:="", Description:="School Election for Civil Traffic violations.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("School Election for Civil Traffic violations.")> _
    Public Overridable Property SchoolElection() As String
        Get
            Return _SchoolElection
        End Get
        Set(ByVal Value As String)
            If _SchoolElection <> Value Then
                ' The exception names the setter method through reflection, which is why
                ' System.Reflection is imported; renaming the property changes the name reported.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("SchoolElection", _SchoolElection, Value)
                _SchoolElection = Value.Trim()
                If _bSuppressDirty = False Then RaiseEvent SchoolElectionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whatever string is assigned is stored after trimming. Nothing in this setter derives the
    ''' code from party dispositions, so a caller must compute it and assign it.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", ColumnName:="DispositionCode", OBTS:=False, MaxLength:=50, DefaultValue:="", Description:="The most severe disposition from the tblCaseParty disposition.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The most severe disposition from the tblCaseParty disposition.")> _
    Public Overridable Property DispositionCode() As String
        Get
            Return _DispositionCode
        End Get
        Set(ByVal Value As String)
            If _DispositionCode <> Value Then
                ' An over-length code throws before ValueChanged or the assignment, so the
                ' previous code and its change state are left intact.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("DispositionCode", _DispositionCode, Value)
                _DispositionCode = Value.Trim()
                If _bSuppressDirty = False Then RaiseEvent DispositionCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigned separately from DispositionCode. Changing the code does not update this date, and
    ''' the two can disagree until both are set.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", ColumnName:="DispositionDate", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="The dispostion date of the most severe disposition from the tblCaseParty disposition.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The dispostion date of the most severe disposition from the tblCaseParty disposition.")> _
    Public Overridable Property DispositionDate() As Date
        Get
            Return _DispositionDate
        End Get
        Set(ByVal Value As Date)
            If _DispositionDate <> Value Then
                ValueChanged("DispositionDate", _DispositionDate, Value)
                _DispositionDate = Value
                If _bSuppressDirty = False Then RaiseEvent DispositionDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds a party ID for the judge; the setter does not verify that the party exists or is a
    ''' judge.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", ColumnName:="DispositionJudgeID", OBTS:=False, MaxLength:=4, DefaultValue:="((0))", Description:="PartyID of judge at disposition.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("PartyID of judge at disposition.")> _
    Public Overridable Property DispositionJudgeID() As Integer
        Get
            Return _DispositionJudgeID
        End Get
        Set(ByVal Value As Integer)
            If _DispositionJudgeID <> Value Then
                ValueChanged("DispositionJudgeID", _DispositionJudgeID, Value)
                _DispositionJudgeID = Value
                If _bSuppressDirty = False Then RaiseEvent DispositionJudgeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute's DefaultValue is "", while JudgmentAmount declares "((0))". Like the other
    ''' money properties, the setter stores the Decimal as given, with no sign or range check.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, NativeType:="money", ColumnName:="ClaimAmount", OBTS:=False, MaxLength:=8, DefaultValue:="", Description:="The amount of the claim.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The amount of the claim.")> _
    Public Overridable Property ClaimAmount() As Decimal
        Get
            Return _ClaimAmount
        End Get
        Set(ByVal Value As Decimal)
            If _ClaimAmount <> Value Then
                ValueChanged("ClaimAmount", _ClaimAmount, Value)
                _ClaimAmount = Value
                If _bSuppressDirty = False Then RaiseEvent ClaimAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Negative or zero amounts are accepted, and JudgmentAmount is not compared with ClaimAmount.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, NativeType:="money", ColumnName:="JudgmentAmount", OBTS:=False, MaxLength:=8, DefaultValue:="((0))", Description:="The amount of the judgment.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The amount of the judgment.")> _
    Public Overridable Property JudgmentAmount() As Decimal
        Get
            Return _JudgmentAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Numeric Decimal comparison applies here too: 250 and 250.00 are equal, so that
            ' assignment raises nothing.
            If _JudgmentAmount <> Value Then
                ValueChanged("JudgmentAmount", _JudgmentAmount, Value)
                _JudgmentAmount = Value
                If _bSuppressDirty = False Then RaiseEvent JudgmentAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

End Class
