' Represents one row of the service log table as an abstract base class that derived row classes
' build on, with one backing field per column. Each column is exposed through a property. On a
' real change the setter checks the maximum length for bounded text columns, passes the old and
' new values to ValueChanged, stores the value (trimmed, for text), and raises that field's change
' event unless _bSuppressDirty is set. The table and column attributes map the class and its
' properties to database columns. The constructors choose an instance-specific global context and
' database, falling back to the shared ones, and then run Init.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Log table for activity performed by external services supporting Benchmark - Individual Row Class for the tblServiceLog Table
''' </summary>
<Serializable(),
FENRIZATableInfo("tblServiceLog", "Log table for activity performed by external services supporting Benchmark", _
             FENRIZATableInfo.eClassType.MemberClass, FENRIZATableInfo.eCollectionOrItem.ItemClass, _
              ExcludeAudit:=False, ExcludeModify:=False, _
              SingleClassName:="cServiceLog", CollectionClassName:="cServiceLogs", IsAdminClass:=True, _
              HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("Log table for activity performed by external services supporting Benchmark - Individual Row Class for the tblServiceLog Table")> _
Public MustInherit Class cBaseServiceLog
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region "Declarations"
    ''' <summary>
    ''' Instance-specific global context. It stays Nothing when the constructor gets Nothing or the
    ''' shared GlobalsShared instance, and GlobalClass then returns GlobalsShared. Dispose clears it
    ''' again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ' local variable(s) to hold property value(s)
    Protected _ServiceLogID As Int32 = 0
    ''' <summary>
    ''' Text backing fields start as String.Empty, so a first assignment of an empty string counts
    ''' as no change: ValueChanged is not called and no event fires. The setters store only trimmed
    ''' text, but derived classes can write these Protected fields directly and skip both trimming
    ''' and length checks.
    ''' </summary>
    Protected _ServiceName As String = String.Empty
    Protected _ServiceAction As String = String.Empty
    Protected _ActionParameters As String = String.Empty
    Protected _ActionResult As String = String.Empty
    Protected _Info As String = String.Empty
    Protected _ErrorInfo As String = String.Empty
    Protected _ServiceVersion As String = String.Empty
    Protected _ServiceApplicationPath As String = String.Empty
    Protected _MachineName As String = String.Empty
    Protected _OSVersion As String = String.Empty
    Protected _IPAddress As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' DateTime.MinValue marks a date that has not been set on the object. The getdate() default in
    ''' the column attribute is a database default; no code here applies it to the field.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region

#Region "Class Global Variables"

    ''' <summary>
    ''' Returns the override stored by the constructor when there is one, otherwise GlobalsShared,
    ''' so code in derived classes can use this without checking which context was supplied.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' pGlobal and pDB are kept only when they are non-Nothing and differ from the shared
    ''' instances, so passing the shared objects behaves the same as passing Nothing. Init runs
    ''' after both assignments.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New()
        ' Is compares references, so a distinct cGlobal object is stored as an override even if it
        ' holds the same settings as GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' Only a distinct, non-Nothing database object is written into the inherited _DB_ field.
        ' In every other case this constructor leaves _DB_ untouched.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    ''' <summary>
    ''' Sets no global or database override, so GlobalClass resolves to GlobalsShared until Dispose
    ''' or a derived class changes _GlobalClass.
    ''' </summary>
    Public Sub New()
        MyBase.new()

        Init()

    End Sub

    ''' <summary>
    ''' MyBase.Init runs before _HasChildTable is set, so any value the base initialisation gives
    ''' that flag is replaced by False here. An override of Init in a derived class that calls
    ''' MyBase.Init gets the same result.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        ' set values to their defaults
        _HasChildTable = False

    End Sub

#End Region

#Region "Properties & Declarations"

    ''' <summary>
    ''' Returns the inherited ParentCollection as the typed service log collection. The Browsable
    ''' and Bindable attributes keep it out of designers and data-binding lists.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
     Public overridable ReadOnly Property ParentServiceLogs() As cServiceLogs
        Get
            Return ParentCollection
        End Get
    End Property

#Region "Field Properties & Events"

    ''' <summary>
    ''' Key to this class
    ''' </summary>
    ''' <remarks>Inherited from class - FENRIZABaseClass</remarks>
    Public Overrides Property ID() As Int32
        Get
            ID = _ServiceLogID
        End Get
        Set(ByVal Value As Int32)
            ' This writes the key field directly: there is no equality check, no ValueChanged call
            ' and no ServiceLogIDChanged event. The ServiceLogID setter below does all three, so
            ' the two properties share one field but report changes differently.
            _ServiceLogID = Value
        End Set
    End Property

    ''' <summary>
    ''' Occurs when [service log ID changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ServiceLogID"" property changes.")> _
    Public Event ServiceLogIDChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [service name changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ServiceName"" property changes.")> _
    Public Event ServiceNameChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [service action changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ServiceAction"" property changes.")> _
    Public Event ServiceActionChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [action parameters changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ActionParameters"" property changes.")> _
    Public Event ActionParametersChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [action result changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ActionResult"" property changes.")> _
    Public Event ActionResultChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [info changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""Info"" property changes.")> _
    Public Event InfoChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [error info changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ErrorInfo"" property changes.")> _
    Public Event ErrorInfoChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [service version changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ServiceVersion"" property changes.")> _
    Public Event ServiceVersionChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [service application path changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ServiceApplicationPath"" property changes.")> _
    Public Event ServiceApplicationPathChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [machine name changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""MachineName"" property changes.")> _
    Public Event MachineNameChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [OS version changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""OSVersion"" property changes.")> _
    Public Event OSVersionChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [IP address changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""IPAddress"" property changes.")> _
    Public Event IPAddressChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [create by user ID changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [create date changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [modify by user ID changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As System.EventHandler
    ''' <summary>
    ''' Occurs when [modify date changed].
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), _
     System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As System.EventHandler

    ''' <summary>
    ''' This is the primary-key column and reads and writes the same _ServiceLogID field as ID. The
    ''' attribute marks it as non-nullable (False), unlike the other columns.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ServiceLogID"), _
    System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), _
     Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public overridable Property ServiceLogID() As Int32
        Get
            ServiceLogID = _ServiceLogID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value returns at once. For example, setting 5 while 5 is
            ' stored calls neither ValueChanged nor the event.
            If _ServiceLogID <> Value Then
                ' ValueChanged must get the old value before the field is overwritten. If these
                ' two lines were swapped, it would receive the new value as both old and new.
                ValueChanged("ServiceLogID", _ServiceLogID, Value)
                _ServiceLogID = Value

                ' _bSuppressDirty gates only the event. ValueChanged has already run and the field
                ' is already updated whether the flag is set or not.
                If Not _bSuppressDirty Then
                    RaiseEvent ServiceLogIDChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of the service performing the action", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ServiceName"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Name of the service performing the action")> _
    Public overridable Property ServiceName() As String
        Get
            ServiceName = _ServiceName
        End Get
        Set(ByVal bValue As String)

            ' The untrimmed input is compared with the trimmed stored value. With "abc" stored,
            ' assigning "abc " counts as a change, ValueChanged gets "abc " as the new value, and
            ' "abc" is stored again. VB string comparison treats Nothing as equal to an empty
            ' string, so assigning Nothing to an empty field does nothing.
            If _ServiceName <> bValue Then
                ' The 100-character limit applies before trimming. A 99-character name with two
                ' trailing spaces (101 characters) throws, even though the trimmed value would
                ' fit, and the field is left unchanged. Assigning Nothing over non-empty text
                ' reaches .Length and throws NullReferenceException.
                If bValue.Length > 100 Then
                    ' The exception carries the rejected value, the limit, the table name from
                    ' GetTableName and the current method name. Inside this setter that name is
                    ' set_ServiceName.
                    Throw New MaxLengthExceededException(bValue, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("ServiceName", _ServiceName, bValue)
                ' The field keeps the trimmed text, but ValueChanged above received the untrimmed
                ' value, so the recorded new value can differ from what the getter returns.
                _ServiceName = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ServiceNameChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Process Name", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ServiceAction"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Process Name")> _
    Public overridable Property ServiceAction() As String
        Get
            ServiceAction = _ServiceAction
        End Get
        Set(ByVal bValue As String)

            ' Same rules as ServiceName: the 100-character limit is checked on the untrimmed
            ' input, and trimming happens after ValueChanged.
            If _ServiceAction <> bValue Then
                If bValue.Length > 100 Then
                    Throw New MaxLengthExceededException(bValue, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("ServiceAction", _ServiceAction, bValue)
                _ServiceAction = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ServiceActionChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Parameters used to execute the action", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ActionParameters"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Parameters used to execute the action")> _
    Public overridable Property ActionParameters() As String
        Get
            ActionParameters = _ActionParameters
        End Get
        Set(ByVal bValue As String)

            ' The column attribute gives MaxLength -1 and this setter has no length check, so text
            ' of any length is accepted. Nothing assigned over non-empty text passes the
            ' comparison and reaches ValueChanged, then throws at Trim, so ValueChanged has
            ' already run before the exception.
            If _ActionParameters <> bValue Then
                ValueChanged("ActionParameters", _ActionParameters, bValue)
                _ActionParameters = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ActionParametersChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="result of the action - SUCCESS or ERROR", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ActionResult"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("result of the action - SUCCESS or ERROR")> _
    Public overridable Property ActionResult() As String
        Get
            ActionResult = _ActionResult
        End Get
        Set(ByVal bValue As String)

            ' Any text up to 50 characters is accepted. The SUCCESS or ERROR values named in the
            ' column description are not enforced by this setter.
            If _ActionResult <> bValue Then
                If bValue.Length > 50 Then
                    Throw New MaxLengthExceededException(bValue, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("ActionResult", _ActionResult, bValue)
                _ActionResult = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ActionResultChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Additional Information conerning the Log Entry", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Info"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Additional Information conerning the Log Entry")> _
    Public overridable Property Info() As String
        Get
            Info = _Info
        End Get
        Set(ByVal bValue As String)

            ' No length limit, as with ActionParameters. Trim also removes leading and trailing
            ' line breaks and tabs, so multi-line text loses its outer blank lines.
            If _Info <> bValue Then
                ValueChanged("Info", _Info, bValue)
                _Info = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent InfoChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If ActionResult = ERROR, Exception info.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ErrorInfo"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("If ActionResult = ERROR, Exception info.")> _
    Public overridable Property ErrorInfo() As String
        Get
            ErrorInfo = _ErrorInfo
        End Get
        Set(ByVal bValue As String)

            ' This setter is independent of ActionResult. Nothing here requires an ERROR result
            ' before ErrorInfo can be filled in, or clears it when the result changes.
            If _ErrorInfo <> bValue Then
                ValueChanged("ErrorInfo", _ErrorInfo, bValue)
                _ErrorInfo = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ErrorInfoChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Version of the Service", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ServiceVersion"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Version of the Service")> _
    Public overridable Property ServiceVersion() As String
        Get
            ServiceVersion = _ServiceVersion
        End Get
        Set(ByVal bValue As String)

            ' 50-character limit on the untrimmed input, the same limit as ActionResult and
            ' IPAddress.
            If _ServiceVersion <> bValue Then
                If bValue.Length > 50 Then
                    Throw New MaxLengthExceededException(bValue, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("ServiceVersion", _ServiceVersion, bValue)
                _ServiceVersion = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ServiceVersionChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Location or execution path of the service", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ServiceApplicationPath"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Location or execution path of the service")> _
    Public overridable Property ServiceApplicationPath() As String
        Get
            ServiceApplicationPath = _ServiceApplicationPath
        End Get
        Set(ByVal bValue As String)

            ' The limit is 255 characters, checked before trimming. A path with surrounding spaces
            ' is stored without them, and the untrimmed path is what ValueChanged receives.
            If _ServiceApplicationPath <> bValue Then
                If bValue.Length > 255 Then
                    Throw New MaxLengthExceededException(bValue, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("ServiceApplicationPath", _ServiceApplicationPath, bValue)
                _ServiceApplicationPath = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ServiceApplicationPathChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Machine Name", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MachineName"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Machine Name")> _
    Public overridable Property MachineName() As String
        Get
            MachineName = _MachineName
        End Get
        Set(ByVal bValue As String)

            ' 100-character limit, the same as ServiceName and ServiceAction, checked on the
            ' untrimmed text.
            If _MachineName <> bValue Then
                If bValue.Length > 100 Then
                    Throw New MaxLengthExceededException(bValue, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("MachineName", _MachineName, bValue)
                _MachineName = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent MachineNameChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="OS Version", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OSVersion"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("OS Version")> _
    Public overridable Property OSVersion() As String
        Get
            OSVersion = _OSVersion
        End Get
        Set(ByVal bValue As String)

            ' 255-character limit, the same as ServiceApplicationPath. The text is not parsed or
            ' checked for format.
            If _OSVersion <> bValue Then
                If bValue.Length > 255 Then
                    Throw New MaxLengthExceededException(bValue, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("OSVersion", _OSVersion, bValue)
                _OSVersion = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent OSVersionChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="IP Address of the machine running the application", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IPAddress"), _
   System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("IP Address of the machine running the application")> _
    Public overridable Property IPAddress() As String
        Get
            IPAddress = _IPAddress
        End Get
        Set(ByVal bValue As String)

            ' Any text up to 50 characters is accepted. The setter does no format check, so the
            ' stored string need not be a valid address.
            If _IPAddress <> bValue Then
                If bValue.Length > 50 Then
                    Throw New MaxLengthExceededException(bValue, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If

                ValueChanged("IPAddress", _IPAddress, bValue)
                _IPAddress = bValue.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent IPAddressChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("User ID")> _
    Public overridable Property CreateByUserID() As Int32
        Get
            CreateByUserID = _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' The field starts at 0, so assigning 0 to a new object is not a change and raises
            ' nothing.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="date stamp for the log entry", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("date stamp for the log entry")> _
    Public overridable Property CreateDate() As DateTime
        Get
            CreateDate = _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime <> compares ticks only, ignoring Kind. A local time and a UTC time with the
            ' same ticks count as equal, while values that differ by a single tick count as a
            ' change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("User ID")> _
    Public overridable Property ModifyByUserID() As Int32
        Get
            ModifyByUserID = _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same pattern as CreateByUserID: 0 is the initial value, and only a different value
            ' calls ValueChanged and may raise the event.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="modify date of the entry", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    System.ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("modify date of the entry")> _
    Public overridable Property ModifyDate() As DateTime
        Get
            ModifyDate = _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' The date changes only through this setter. No other setter in the class updates it
            ' when a field changes, so callers must set it themselves.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set
    End Property


#End Region ' Field Properties & Events

#End Region ' Properties & Declarations


#Region " IDisposable Support "

    ''' <summary>
    ''' Base disposal runs first while _GlobalClass is still set. Clearing it afterwards makes
    ''' GlobalClass return GlobalsShared on any later access.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
