' Maps the columns of one tblJALVEVIA row onto typed properties that track their own changes.
' Every setter takes the same path. If the new value equals the stored one, nothing happens.
' Otherwise string columns are checked against their 25-character limit, ValueChanged receives the
' old and new values, the field is stored, and the column's own Changed event is raised unless
' _bSuppressDirty is set. The backing fields, events and _bSuppressDirty are shared with the other
' parts of this partial class.
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' 	(tblJALVEVIA table has no MS_Description Extended Property) - Individual Row Class for the tblJALVEVIA Table
''' </summary>
Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZABaseClassItem


#Region " Table Member Variables "

#End Region

#Region " Database Table Field Inital Attribute Definitions "

    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FormVersion")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property FormVersion() As String
        Get
            Return _FormVersion
        End Get
        Set(ByVal value As String)
            ' VB string "=" treats Nothing and "" as equal, so assigning Nothing over an empty
            ' value is a no-op. "Abc " against a stored "Abc" does count as a change, even though
            ' trimming later stores the same text.
            If Not _FormVersion = value Then
                ' It has changed, see if its not too long first...
                If value IsNot Nothing AndAlso value.Length > 25 Then Throw New MaxLengthExceededException(value, 25, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ' Otherwise continue on...
                ValueChanged("FormVersion", _FormVersion, value)
                ' The length check above ran on the untrimmed input, so 26 characters that include
                ' one trailing space throw even though the trimmed value would be 25. ValueChanged
                ' also received that untrimmed value. Nothing is stored as String.Empty, so the
                ' getter does not return Nothing after any set.
                _FormVersion = If(value, String.Empty).Trim
                ' The event is raised only after the field is stored, so handlers that read the
                ' property see the new value. While _bSuppressDirty is True, the event is skipped
                ' but ValueChanged has still been called.
                If Not _bSuppressDirty Then RaiseEvent FormVersionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IssueDate")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property IssueDate() As String
        Get
            Return _IssueDate
        End Get
        Set(ByVal value As String)
            ' IssueDate is held as varchar text, not a Date. It gets the same compare, length and
            ' trim rules as FormVersion, with no date parsing or format check.
            If Not _IssueDate = value Then
                ' It has changed, see if its not too long first...
                If value IsNot Nothing AndAlso value.Length > 25 Then Throw New MaxLengthExceededException(value, 25, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ' Otherwise continue on...
                ValueChanged("IssueDate", _IssueDate, value)
                _IssueDate = If(value, String.Empty).Trim
                If Not _bSuppressDirty Then RaiseEvent IssueDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Completed")> _
    <Category("Database Fields")> _
    <Description("placeholder")> _
    Public Overridable Property Completed() As Boolean
        Get
            Return _Completed
        End Get
        Set(ByVal value As Boolean)
            If Not _Completed = value Then
                ' ValueChanged runs before the field is assigned, so anything it reads from the
                ' field still holds the previous value.
                ValueChanged("Completed", _Completed, value)
                _Completed = value
                If Not _bSuppressDirty Then RaiseEvent CompletedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' The column default is 0. Setting 0 on a fresh item whose field is already 0 raises
            ' nothing.
            If Not _CreateByUserID = value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' Date equality is exact to the tick, so a value differing by one millisecond counts
            ' as a change and raises CreateDateChanged.
            If Not _CreateDate = value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If Not _ModifyByUserID = value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' And Index information Comment from SQL
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' The same exact-tick comparison applies here, and this setter does not stamp the time
            ' itself; callers must assign ModifyDate and ModifyByUserID.
            If Not _ModifyDate = value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Dispose Logic "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, so anything it does still sees _GlobalClass set. Clearing the
        ' reference afterwards lets the item fall back to nothing rather than keep the global
        ' object alive.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
