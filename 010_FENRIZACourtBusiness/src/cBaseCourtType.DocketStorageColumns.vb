Imports System.Reflection
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.DBTables
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports System.Data

Partial Public MustInherit Class cBaseCourtType
    Inherits FENRIZABaseClassItem


#Region " PROPERTIES "


    ''' <summary>
    ''' Indicates if a case can be disposed before disposition of the parties in the case.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Indicates if a case can be disposed before disposition of the parties in the case.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AllowDisposeCaseBeforeParties")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if a case can be disposed before disposition of the parties in the case.")> _
    Public Overridable Property AllowDisposeCaseBeforeParties() As Boolean
        Get
            Return _AllowDisposeCaseBeforeParties
        End Get
        Set(ByVal Value As Boolean)
            ' This test gates both the change record and the event, so assigning the current
            ' value again records nothing and raises nothing. ValueChanged must run while the
            ' field still holds the old value. If the assignment moved above it, ValueChanged
            ' would receive the new value twice and the old value would be lost. The same
            ' order applies to every setter in this class.
            If _AllowDisposeCaseBeforeParties <> Value Then
                'Mark old value in original data
                ValueChanged("AllowDisposeCaseBeforeParties", _AllowDisposeCaseBeforeParties, Value)
                'Set new value
                _AllowDisposeCaseBeforeParties = Value
                ' _bSuppressDirty only silences the event. ValueChanged has already run, so a
                ' suppressed assignment is still recorded with its old value. Code that sets
                ' this flag while loading data gets the change record regardless.
                If Not _bSuppressDirty Then
                    ' The event is raised after the field is assigned, so a handler that reads
                    ' the property sees the new value. EventArgs.Empty carries neither value,
                    ' so a handler that needs the old one must obtain it elsewhere.
                    RaiseEvent AllowDisposeCaseBeforePartiesChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Allow this Court Type to be e-Filed
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Allow this Court Type to be e-Filed", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AllowEFile")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Allow this Court Type to be e-Filed")> _
    Public Overridable Property AllowEFile() As Boolean
        Get
            Return _AllowEFile
        End Get
        Set(ByVal Value As Boolean)
            ' The setter only stores the flag and does not check any other e-filing setting of
            ' the court type.
            If _AllowEFile <> Value Then
                'Mark old value in original data
                ValueChanged("AllowEFile", _AllowEFile, Value)
                'Set new value
                _AllowEFile = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AllowEFileChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to keep track of and show refrence numbers on casedockets with images.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Flag to indicate whether or not to keep track of and show refrence numbers on casedockets with images.", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="ShowReferenceNumberOnDockets")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not to keep track of and show refrence numbers on casedockets with images.")> _
    Public Overridable Property ShowReferenceNumberOnDockets() As Boolean
        Get
            Return _ShowReferenceNumberOnDockets
        End Get
        Set(ByVal Value As Boolean)
            ' Showing reference numbers does not turn on AssignReferenceNumbers. Each flag
            ' changes only through its own setter.
            If _ShowReferenceNumberOnDockets <> Value Then
                'Mark old value in original data
                ValueChanged("ShowReferenceNumberOnDockets", _ShowReferenceNumberOnDockets, Value)
                'Set new value
                _ShowReferenceNumberOnDockets = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ShowReferenceNumberOnDocketsChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Auto assign casedocket reference numbers
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Auto assign casedocket reference numbers", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AssignReferenceNumbers")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Auto assign casedocket reference numbers")> _
    Public Overridable Property AssignReferenceNumbers() As Boolean
        Get
            Return _AssignReferenceNumbers
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is separate from ShowReferenceNumberOnDockets. Setting one never
            ' changes the other.
            If _AssignReferenceNumbers <> Value Then
                'Mark old value in original data
                ValueChanged("AssignReferenceNumbers", _AssignReferenceNumbers, Value)
                'Set new value
                _AssignReferenceNumbers = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AssignReferenceNumbersChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AutoPrintDocketLabel")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("If true and AllowPrintDocketLabel = true then print the label without prompt or action by user.")> _
    Public Overridable Property AutoPrintDocketLabel() As Boolean
        Get
            Return _AutoPrintDocketLabel
        End Get
        Set(ByVal Value As Boolean)
            ' The setter does not consult AllowPrintDocketLabel. The two flags are stored
            ' independently, so the rule that both must be true has to be applied wherever
            ' they are read.
            If _AutoPrintDocketLabel <> Value Then
                'Mark old value in original data
                ValueChanged("AutoPrintDocketLabel", _AutoPrintDocketLabel, Value)
                'Set new value
                _AutoPrintDocketLabel = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AutoPrintDocketLabelChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not this courttype will allow a prompt for an expected page count for a casedocket.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Flag to indicate whether or not this courttype will allow a prompt for an expected page count for a casedocket.", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="PromptForExpectedPageCount")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not this courttype will allow a prompt for an expected page count for a casedocket.")> _
    Public Overridable Property PromptForExpectedPageCount() As Boolean
        Get
            Return _PromptForExpectedPageCount
        End Get
        Set(ByVal Value As Boolean)
            ' The setter only stores this flag. Turning it on or off does not change page
            ' counts already entered.
            If _PromptForExpectedPageCount <> Value Then
                'Mark old value in original data
                ValueChanged("PromptForExpectedPageCount", _PromptForExpectedPageCount, Value)
                'Set new value
                _PromptForExpectedPageCount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent PromptForExpectedPageCountChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' The default storage container for storage items in this courttype.
    ''' </summary>
    ''' <value>System.Int32</value>
    ''' <returns>System.Int32</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="The default storage container for storage items in this courttype.", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="DefaultStorageContainerID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The default storage container for storage items in this courttype.")> _
    Public Overridable Property DefaultStorageContainerID() As Int32
        Get
            Return _DefaultStorageContainerID
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted, including 0 and negative numbers. Nothing here checks
            ' that the ID refers to an existing storage container.
            If _DefaultStorageContainerID <> Value Then
                'Mark old value in original data
                ValueChanged("DefaultStorageContainerID", _DefaultStorageContainerID, Value)
                'Set new value
                _DefaultStorageContainerID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DefaultStorageContainerIDChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Judge group to use when assigning judges of this court type.
    ''' </summary>
    ''' <value>System.String</value>
    ''' <returns>System.String</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Judge group to use when assigning judges of this court type.", _
    MaxLength:=50, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="AutoAssignJudgeGroup")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Judge group to use when assigning judges of this court type.")> _
    Public Overridable Property AutoAssignJudgeGroup() As String
        Get
            ' After any accepted assignment this returns the trimmed text. The value held
            ' before the first assignment comes from outside this property.
            Return _AutoAssignJudgeGroup
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to an empty string. Assigning
            ' Nothing while the field is empty is therefore a no-op. Assigning Nothing while
            ' the field holds text gets past this test and throws NullReferenceException at
            ' Value.Length. Callers should pass an empty string to clear the group.
            If _AutoAssignJudgeGroup <> Value Then
                ' The limit is tested on Value before it is trimmed. A 48-character group name
                ' with three trailing spaces is 51 characters and throws, even though the 48
                ' characters left after trimming would fit. Because the throw comes before
                ' ValueChanged, a rejected value leaves both the field and the change record
                ' as they were.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
                'Mark old value in original data
                ValueChanged("AutoAssignJudgeGroup", _AutoAssignJudgeGroup, Value)
                'Set new value
                _AutoAssignJudgeGroup = Value.Trim
                If Not _bSuppressDirty Then
                    ' The event fires after the trimmed text is stored, so a handler reads the
                    ' value without leading or trailing spaces.
                    RaiseEvent AutoAssignJudgeGroupChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not to create a storageitem when the case is created.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Flag to indicate whether or not to create a storageitem when the case is created.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="CreateStorageItem")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Flag to indicate whether or not to create a storageitem when the case is created.")> _
    Public Overridable Property CreateStorageItem() As Boolean
        Get
            Return _CreateStorageItem
        End Get
        Set(ByVal Value As Boolean)
            ' Turning this on does not set DefaultStorageContainerID, and that ID is not
            ' checked here. The two settings are stored independently.
            If _CreateStorageItem <> Value Then
                'Mark old value in original data
                ValueChanged("CreateStorageItem", _CreateStorageItem, Value)
                'Set new value
                _CreateStorageItem = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateStorageItemChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Indicates if court type will show as a separate option under the File -> New menu.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Indicates if court type will show as a separate option under the File -> New menu.", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="NewMenuItem")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if court type will show as a separate option under the File -> New menu.")> _
    Public Overridable Property NewMenuItem() As Boolean
        Get
            Return _NewMenuItem
        End Get
        Set(ByVal Value As Boolean)
            ' Changing this flag does not touch any menu. It only records the change and
            ' raises the event, and any menu rebuild has to happen in code that reads the flag
            ' or listens for the event.
            If _NewMenuItem <> Value Then
                'Mark old value in original data
                ValueChanged("NewMenuItem", _NewMenuItem, Value)
                'Set new value
                _NewMenuItem = Value
                If Not _bSuppressDirty Then
                    RaiseEvent NewMenuItemChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Displays "Court Event Scheduled" if a future court event is scheduled for case being cashiered.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Displays ""Court Event Scheduled"" if a future court event is scheduled for case being cashiered.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="CashierWarningFutureEvent")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Displays ""Court Event Scheduled"" if a future court event is scheduled for case being cashiered.")> _
    Public Overridable Property CashierWarningFutureEvent() As Boolean
        Get
            Return _CashierWarningFutureEvent
        End Get
        Set(ByVal Value As Boolean)
            If _CashierWarningFutureEvent <> Value Then
                'Mark old value in original data
                ValueChanged("CashierWarningFutureEvent", _CashierWarningFutureEvent, Value)
                'Set new value
                _CashierWarningFutureEvent = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CashierWarningFutureEventChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>System.Int32</value>
    ''' <returns>System.Int32</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Party ID that created this record.", _
    MaxLength:=4, _
    DefaultValue:="((0))", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted. The creating user is not stamped automatically by any
            ' setter here, so it changes only when assigned.
            If _CreateByUserID <> Value Then
                'Mark old value in original data
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                'Set new value
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>System.DateTime</value>
    ''' <returns>System.DateTime</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="The date/time this record was created.", _
    MaxLength:=8, _
    DefaultValue:="(getdate())", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares ticks and ignores Kind. A value that differs only
            ' in Kind is not treated as a change and is not stored, while a difference of a
            ' single tick is recorded and raises the event.
            If _CreateDate <> Value Then
                'Mark old value in original data
                ValueChanged("CreateDate", _CreateDate, Value)
                'Set new value
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>System.Int32</value>
    ''' <returns>System.Int32</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Party ID that last modified this record.", _
    MaxLength:=4, _
    DefaultValue:="((0))", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted, and no other setter in this class updates this ID when it
            ' changes a value.
            If _ModifyByUserID <> Value Then
                'Mark old value in original data
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                'Set new value
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>System.DateTime</value>
    ''' <returns>System.DateTime</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="The last date/time this record was modified.", _
    MaxLength:=8, _
    DefaultValue:="(getdate())", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' None of the setters in this class update ModifyDate or ModifyByUserID. Both
            ' change only when assigned directly, so whoever saves the record must set them.
            If _ModifyDate <> Value Then
                'Mark old value in original data
                ValueChanged("ModifyDate", _ModifyDate, Value)
                'Set new value
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' If true, case docket images are shown on the web.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="If true, case docket images are shown on the web.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AlwaysShowImages")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("If true, case docket images are shown on the web.")> _
    Public Overridable Property AlwaysShowImages() As Boolean
        Get
            Return _AlwaysShowImages
        End Get
        Set(ByVal Value As Boolean)
            If _AlwaysShowImages <> Value Then
                'Mark old value in original data
                ValueChanged("AlwaysShowImages", _AlwaysShowImages, Value)
                'Set new value
                _AlwaysShowImages = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AlwaysShowImagesChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record
    ''' </summary>
    ''' <value>System.Int32</value>
    ''' <returns>System.Int32</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="PurgeSequenceID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record")> _
    Public Overridable Property PurgeSequenceID() As Int32
        Get
            Return _PurgeSequenceID
        End Get
        Set(ByVal Value As Int32)
            ' The setter stores the ID as given, with no range check and no lookup of the
            ' sequence record. An ID that matches no sequence record is kept until it is used
            ' elsewhere.
            If _PurgeSequenceID <> Value Then
                'Mark old value in original data
                ValueChanged("PurgeSequenceID", _PurgeSequenceID, Value)
                'Set new value
                _PurgeSequenceID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent PurgeSequenceIDChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' The format for the disposition number of a purge record.
    ''' </summary>
    ''' <value>System.String</value>
    ''' <returns>System.String</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="The format for the disposition number of a purge record.", _
    MaxLength:=500, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="PurgeDispositionFormat")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The format for the disposition number of a purge record.")> _
    Public Overridable Property PurgeDispositionFormat() As String
        Get
            ' The format returned here is the trimmed text. Values longer than 500 characters
            ' never reach the field, because the setter throws first.
            Return _PurgeDispositionFormat
        End Get
        Set(ByVal Value As String)
            If _PurgeDispositionFormat <> Value Then
                ' As with the other text settings, the 500 limit applies to the untrimmed
                ' value. A 499-character format with two trailing spaces is 501 and throws. A
                ' throw here leaves the stored format and its change record untouched.
                If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName, MethodBase.GetCurrentMethod.Name)
                'Mark old value in original data
                ValueChanged("PurgeDispositionFormat", _PurgeDispositionFormat, Value)
                'Set new value
                _PurgeDispositionFormat = Value.Trim
                If Not _bSuppressDirty Then
                    ' A handler reading PurgeDispositionFormat here gets the trimmed format,
                    ' not the text that was assigned.
                    RaiseEvent PurgeDispositionFormatChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Identifier of storage container record used to assign case file locations when finalizing purges.
    ''' </summary>
    ''' <value>System.Int32</value>
    ''' <returns>System.Int32</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Identifier of storage container record used to assign case file locations when finalizing purges.", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="PurgeStorageContainerID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Identifier of storage container record used to assign case file locations when finalizing purges.")> _
    Public Overridable Property PurgeStorageContainerID() As Int32
        Get
            Return _PurgeStorageContainerID
        End Get
        Set(ByVal Value As Int32)
            ' The ID is accepted without checking that the container exists or that it differs
            ' from DefaultStorageContainerID. The two container IDs are set independently.
            If _PurgeStorageContainerID <> Value Then
                'Mark old value in original data
                ValueChanged("PurgeStorageContainerID", _PurgeStorageContainerID, Value)
                'Set new value
                _PurgeStorageContainerID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent PurgeStorageContainerIDChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Controls whether OBTS validation should occur for the specific court type.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Controls whether OBTS validation should occur for the specific court type.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="ValidateOBTS")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Controls whether OBTS validation should occur for the specific court type.")> _
    Public Overridable Property ValidateOBTS() As Boolean
        Get
            Return _ValidateOBTS
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is separate from the OBTS argument on the column attributes. That
            ' argument stays False for this column whatever value the flag holds.
            If _ValidateOBTS <> Value Then
                'Mark old value in original data
                ValueChanged("ValidateOBTS", _ValidateOBTS, Value)
                'Set new value
                _ValidateOBTS = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ValidateOBTSChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Specifies whether the AssignJudgeMethod will be used on reopen.  If false, then it will default to a manual prompt.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Specifies whether the AssignJudgeMethod will be used on reopen.  If false, then it will default to a manual prompt.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AutoAssignJudgeOnReopen")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Specifies whether the AssignJudgeMethod will be used on reopen.  If false, then it will default to a manual prompt.")> _
    Public Overridable Property AutoAssignJudgeOnReopen() As Boolean
        Get
            Return _AutoAssignJudgeOnReopen
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is stored independently of AutoAssignJudgeGroup. Turning it on does
            ' not check that a judge group has been set.
            If _AutoAssignJudgeOnReopen <> Value Then
                'Mark old value in original data
                ValueChanged("AutoAssignJudgeOnReopen", _AutoAssignJudgeOnReopen, Value)
                'Set new value
                _AutoAssignJudgeOnReopen = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AutoAssignJudgeOnReopenChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' DefaultInitialChargeStatus for charges added
    ''' </summary>
    ''' <value>System.String</value>
    ''' <returns>System.String</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="DefaultInitialChargeStatus for charges added", _
    MaxLength:=50, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="DefaultInitialChargeStatus")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("DefaultInitialChargeStatus for charges added")> _
    Public Overridable Property DefaultInitialChargeStatus() As String
        Get
            ' This returns the trimmed status. The setter never stores more than 50
            ' characters, because longer input throws before assignment.
            Return _DefaultInitialChargeStatus
        End Get
        Set(ByVal Value As String)
            If _DefaultInitialChargeStatus <> Value Then
                ' The 50-character limit is checked before Trim, so padding counts toward it.
                ' A rejected value throws before ValueChanged runs, so nothing about the old
                ' status is lost.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, MethodBase.GetCurrentMethod.Name)
                'Mark old value in original data
                ValueChanged("DefaultInitialChargeStatus", _DefaultInitialChargeStatus, Value)
                'Set new value
                _DefaultInitialChargeStatus = Value.Trim
                If Not _bSuppressDirty Then
                    ' The handler sees the trimmed status, which is what later reads of this
                    ' property return.
                    RaiseEvent DefaultInitialChargeStatusChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Indicates if a school event should be scheduled when school elected within a case.  This is for courts that offer driving school courses.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Indicates if a school event should be scheduled when school elected within a case.  This is for courts that offer driving school courses.", _
    MaxLength:=1, _
    DefaultValue:="((0))", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AddSchoolEvent")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Indicates if a school event should be scheduled when school elected within a case.  This is for courts that offer driving school courses.")> _
    Public Overridable Property AddSchoolEvent() As Boolean
        Get
            Return _AddSchoolEvent
        End Get
        Set(ByVal Value As Boolean)
            ' Storing this flag schedules no school event. It only records the change and
            ' raises the event.
            If _AddSchoolEvent <> Value Then
                'Mark old value in original data
                ValueChanged("AddSchoolEvent", _AddSchoolEvent, Value)
                'Set new value
                _AddSchoolEvent = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AddSchoolEventChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="ShowMugShotOnWeb")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property ShowMugShotOnWeb() As Boolean
        Get
            ' The property is marked Obsolete, so code that uses it gets a compiler warning.
            ' It still reads and writes the column like the other flags.
            Return _ShowMugShotOnWeb
        End Get
        Set(ByVal Value As Boolean)
            If _ShowMugShotOnWeb <> Value Then
                'Mark old value in original data
                ValueChanged("ShowMugShotOnWeb", _ShowMugShotOnWeb, Value)
                'Set new value
                _ShowMugShotOnWeb = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ShowMugShotOnWebChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Allow for specific disposition codes when you have a NULL Prosecutor Final Action on the Prosecutor Phase.
    ''' </summary>
    ''' <value>System.String</value>
    ''' <returns>System.String</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Allow for specific disposition codes when you have a NULL Prosecutor Final Action on the Prosecutor Phase.", _
    MaxLength:=-1, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="AllowDispsOnNullPros")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Allow for specific disposition codes when you have a NULL Prosecutor Final Action on the Prosecutor Phase.")> _
    Public Overridable Property AllowDispsOnNullPros() As String
        Get
            ' Any length can be returned here, because the setter puts no limit on this text.
            ' It is trimmed after any assignment.
            Return _AllowDispsOnNullPros
        End Get
        Set(ByVal Value As String)
            ' This setter has no length check, which matches MaxLength -1 on the column. Any
            ' length is passed to ValueChanged and stored trimmed. A Nothing value is ignored
            ' while the field is empty, because VB string comparison treats Nothing as an
            ' empty string. Once the field holds text, Nothing reaches Value.Trim and throws
            ' NullReferenceException.
            If _AllowDispsOnNullPros <> Value Then
                'Mark old value in original data
                ValueChanged("AllowDispsOnNullPros", _AllowDispsOnNullPros, Value)
                'Set new value
                _AllowDispsOnNullPros = Value.Trim
                If Not _bSuppressDirty Then
                    ' A handler reads the trimmed text, even when the assigned value had
                    ' surrounding spaces.
                    RaiseEvent AllowDispsOnNullProsChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Wether to prompt the user to close the case if all charges have been disposed of.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Wether to prompt the user to close the case if all charges have been disposed of.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="CloseCaseIfChargesDisposed")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Wether to prompt the user to close the case if all charges have been disposed of.")> _
    Public Overridable Property CloseCaseIfChargesDisposed() As Boolean
        Get
            Return _CloseCaseIfChargesDisposed
        End Get
        Set(ByVal Value As Boolean)
            ' The setter only stores the flag. Turning it on closes nothing, even for cases
            ' whose charges are already disposed.
            If _CloseCaseIfChargesDisposed <> Value Then
                'Mark old value in original data
                ValueChanged("CloseCaseIfChargesDisposed", _CloseCaseIfChargesDisposed, Value)
                'Set new value
                _CloseCaseIfChargesDisposed = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CloseCaseIfChargesDisposedChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Ability to select a disposition when closing a reopen record on a case.
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Ability to select a disposition when closing a reopen record on a case.", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AllowDispsOnCaseReOpenClose")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Ability to select a disposition when closing a reopen record on a case.")> _
    Public Overridable Property AllowDispsOnCaseReOpenClose() As Boolean
        Get
            Return _AllowDispsOnCaseReOpenClose
        End Get
        Set(ByVal Value As Boolean)
            If _AllowDispsOnCaseReOpenClose <> Value Then
                'Mark old value in original data
                ValueChanged("AllowDispsOnCaseReOpenClose", _AllowDispsOnCaseReOpenClose, Value)
                'Set new value
                _AllowDispsOnCaseReOpenClose = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AllowDispsOnCaseReOpenCloseChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' If true, benchmark will auto assign a collection agency whenever a case and/or payment plan is sent to a collection
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="If true, benchmark will auto assign a collection agency whenever a case and/or payment plan is sent to a collection", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="AutoAssignCollectionAgency")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("If true, benchmark will auto assign a collection agency whenever a case and/or payment plan is sent to a collection")> _
    Public Overridable Property AutoAssignCollectionAgency() As Boolean
        Get
            Return _AutoAssignCollectionAgency
        End Get
        Set(ByVal Value As Boolean)
            ' The setter only stores the flag. Turning it on assigns no collection agency to
            ' cases that were sent to collection earlier.
            If _AutoAssignCollectionAgency <> Value Then
                'Mark old value in original data
                ValueChanged("AutoAssignCollectionAgency", _AutoAssignCollectionAgency, Value)
                'Set new value
                _AutoAssignCollectionAgency = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AutoAssignCollectionAgencyChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

    ''' <summary>
    ''' Determines whether or not to update the due date of a fee should be updated when the offense date of a charge is changed and the fee is set up to be based on the offense date and it's one of the statute fees with AddToCase = 1
    ''' </summary>
    ''' <value>System.Boolean</value>
    ''' <returns>System.Boolean</returns>
    ''' <remarks></remarks>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Determines whether or not to update the due date of a fee should be updated when the offense date of a charge is changed and the fee is set up to be based on the offense date and it's one of the statute fees with AddToCase = 1", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="RecalculateFeeDueDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Determines whether or not to update the due date of a fee should be updated when the offense date of a charge is changed and the fee is set up to be based on the offense date and it's one of the statute fees with AddToCase = 1")> _
    Public Overridable Property RecalculateFeeDueDate() As Boolean
        Get
            Return _RecalculateFeeDueDate
        End Get
        Set(ByVal Value As Boolean)
            ' Changing this flag recalculates nothing. It only stores the flag, records the
            ' change and raises the event. Existing fee due dates stay as they are.
            If _RecalculateFeeDueDate <> Value Then
                'Mark old value in original data
                ValueChanged("RecalculateFeeDueDate", _RecalculateFeeDueDate, Value)
                'Set new value
                _RecalculateFeeDueDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RecalculateFeeDueDateChanged(Me, EventArgs.Empty)
                End If
            End If  'Only update if data is changed
        End Set
    End Property

#End Region '  PROPERTIES


End Class
