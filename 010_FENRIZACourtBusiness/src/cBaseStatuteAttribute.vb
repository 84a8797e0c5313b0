' Holds one tblStatuteAttribute row as an abstract business object: public properties map to
' columns through DBColumn attributes, and values live in protected fields that derived classes
' can read directly. Every column setter follows the same sequence. It skips unchanged values,
' checks text length, reports old and new values to ValueChanged, stores the value, then raises
' that column's Changed event unless _bSuppressDirty is set. The constructors choose between
' per-instance and shared global and database objects before calling Init. GlobalClass and Dispose
' work together so that a cleared _GlobalClass falls back to CourtDataLayer.GlobalsShared.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlTypes

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


#Region " cStatuteAttribute - Individual Row Business Layer for the tblStatuteAttribute table "

''' <summary>
''' cBaseStatuteAttribute - Individual Row Business Layer for the tblStatuteAttribute Table
''' </summary>
''' <remarks>(tblStatuteAttribute table has no MS_Description Extended Property)</remarks>
<System.Serializable(), FENRIZATableInfo("tblStatuteAttribute", "(tblStatuteAttribute table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatuteAttribute", CollectionClassName:="cStatuteAttributes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<CategoryAttribute("Foreign Parents")> _
<DescriptionAttribute("(tblStatuteAttribute table has no MS_Description Extended Property) - Individual Row Class for the tblStatuteAttribute Table")> _
  Public MustInherit Class cBaseStatuteAttribute
    Inherits FENRIZABaseClassItem


#Region " Private Member Fields "

    ''' <summary>
    ''' Stays Nothing when the constructor receives Nothing or the shared globals object, and
    ''' GlobalClass then substitutes CourtDataLayer.GlobalsShared. Callers should therefore read
    ''' GlobalClass rather than this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and StatuteAttributeID, so writing either one changes what the
    ''' other returns. Integer fields start at 0 until assigned.
    ''' </summary>
    Protected _StatuteAttributeID As Integer = 0
    Protected _StatuteID As Integer = 0
    Protected _AttributeType As String = String.Empty
    Protected _CourtTypeID As Integer = 0
    Protected _CaseTypeID As Integer = 0
    ''' <summary>
    ''' Date = Nothing gives Date's default value, DateTime.MinValue, not a null. The same holds for
    ''' every Date field here, so an unset date compares equal to Date.MinValue.
    ''' </summary>
    Protected _StartEffectiveDate As Date = Nothing
    Protected _EndEffectiveDate As Date = Nothing
    ''' <summary>
    ''' Text fields start as String.Empty. Their setters store trimmed values, so after assignment
    ''' through a property they hold no leading or trailing whitespace.
    ''' </summary>
    Protected _Value1 As String = String.Empty
    Protected _Value2 As String = String.Empty
    Protected _Value3 As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region

#Region " Public Events "

    ''' <summary>
    ''' Event fired when the value in the "StatuteAttributeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteAttributeID"" property changes."), Category("Field Change Events")> _
    Public Event StatuteAttributeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "StatuteID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteID"" property changes."), Category("Field Change Events")> _
    Public Event StatuteIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "AttributeType" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""AttributeType"" property changes."), Category("Field Change Events")> _
    Public Event AttributeTypeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CourtTypeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseTypeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseTypeID"" property changes."), Category("Field Change Events")> _
    Public Event CaseTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "StartEffectiveDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StartEffectiveDate"" property changes."), Category("Field Change Events")> _
    Public Event StartEffectiveDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "EndEffectiveDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""EndEffectiveDate"" property changes."), Category("Field Change Events")> _
    Public Event EndEffectiveDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "Value1" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Value1"" property changes."), Category("Field Change Events")> _
    Public Event Value1Changed As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "Value2" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Value2"" property changes."), Category("Field Change Events")> _
    Public Event Value2Changed As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "Value3" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Value3"" property changes."), Category("Field Change Events")> _
    Public Event Value3Changed As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region 'Public Events 

#Region " New() "

    ''' <summary>
    ''' New() - constructor, usable only from a derived class since this class is MustInherit
    ''' </summary>
    ''' <param name="pDB">The DataBase Object.</param>
    ''' <param name="pGlobal">The Global Information Layer Class.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB unconditionally, whatever the check further down
        ' decides about _DB_.
        MyBase.New(pDB)
        ' Keeps a private reference only for a non-shared globals object. Passing Nothing or
        ' CourtDataLayer.GlobalsShared leaves _GlobalClass Nothing, and GlobalClass resolves to
        ' the shared instance at read time instead of holding it in this field.
        If (pGlobal IsNot Nothing) AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' Mirrors the globals check: _DB_ is written only for a database object that is neither
        ' shared nor Nothing. Otherwise it keeps whatever value it had once the base constructor
        ' finished.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If

        ' Init is Overridable and runs from the constructor. A derived override therefore executes
        ' before the derived class's own field initializers and constructor body, and must not
        ' rely on them.
        Init()
    End Sub 'New

    ''' <summary>
    ''' The parameterless path implicitly calls the base's parameterless constructor and leaves
    ''' _GlobalClass Nothing, so GlobalClass returns the shared globals.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

#End Region

#Region " Init() "

    ''' <summary>
    ''' Calls the base Init first, so that whatever the base sets for _HasChildTable is replaced by
    ''' the value below. Both constructors reach this method, so every new instance starts with the
    ''' flag False unless a derived override changes it.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' This row type declares no child table.
        Me._HasChildTable = False
    End Sub 'Init

#End Region

#Region " Public ReadOnly Properties "

    <Bindable(False), BrowsableAttribute(False), _
    ListBindableAttribute(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentStatuteAttributes() As cStatuteAttributes
        Get
            ' DirectCast yields Nothing when there is no parent collection. It throws
            ' InvalidCastException if the parent collection is neither cStatuteAttributes nor
            ' derived from it.
            Return DirectCast(MyBase.ParentCollection, cStatuteAttributes)
        End Get
    End Property

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Resolves on every read, so clearing _GlobalClass, as Dispose does, switches this
            ' property to CourtDataLayer.GlobalsShared without further changes.
            Return If(_GlobalClass IsNot Nothing, _GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Overrides the base key accessor and reads and writes the same field as StatuteAttributeID.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _StatuteAttributeID
        End Get
        Set(ByVal value As Integer)
            ' Unlike the StatuteAttributeID setter, this assignment skips the equality check,
            ' ValueChanged and StatuteAttributeIDChanged. A key set through ID therefore raises no
            ' change notification.
            _StatuteAttributeID = value
        End Set
    End Property

    ''' <summary>
    '''  Primary Key of tblStatuteAttribute - Primary Key
    ''' </summary>
    <DBColumn(False, DbType.Int32, [PrimaryKey]:=True, Description:="Primary Key of tblStatuteAttribute", _
              MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteAttributeID"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Primary Key of tblStatuteAttribute")> _
    Public Overridable Property StatuteAttributeID() As Integer
        Get
            Return _StatuteAttributeID
        End Get
        Set(ByVal value As Integer)

            ' Equal values return early, so reassigning the current key neither reports a change
            ' nor raises the event.
            If _StatuteAttributeID <> value Then
                ' ValueChanged receives the column name while the old value is still in the field,
                ' which is why it runs before the assignment.
                ValueChanged("StatuteAttributeID", _StatuteAttributeID, value)

                _StatuteAttributeID = value

                ' _bSuppressDirty only silences the event: ValueChanged has already run, and the
                ' field is updated either way.
                If Not _bSuppressDirty Then
                    RaiseEvent StatuteAttributeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'StatuteAttributeID 

    ''' <summary>
    '''  StatuteID from tblStatute
    ''' </summary>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="StatuteID from tblStatute", _
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="StatuteID"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("StatuteID from tblStatute")> _
    Public Overridable Property StatuteID() As Integer
        Get
            Return _StatuteID
        End Get
        Set(ByVal value As Integer)

            If _StatuteID <> value Then
                ValueChanged("StatuteID", _StatuteID, value)

                _StatuteID = value

                If Not _bSuppressDirty Then
                    RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'StatuteID 

    ''' <summary>
    '''  Type of statute attribute.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, [PrimaryKey]:=False, Description:="Type of statute attribute.", _
              MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AttributeType"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Type of statute attribute.")> _
    Public Overridable Property AttributeType() As String
        Get
            Return _AttributeType
        End Get
        Set(ByVal value As String)

            ' VB string comparison treats Nothing as equal to an empty string, so assigning
            ' Nothing to an empty field does nothing. The comparison uses the untrimmed value.
            ' With the field holding "abc", assigning "abc " counts as a change: ValueChanged sees
            ' "abc ", the stored value is "abc" again, and AttributeTypeChanged still fires.
            If _AttributeType <> value Then
                ' The limit matches the column's MaxLength of 50 and is checked before trimming. A
                ' 52-character value of 50 letters plus two trailing spaces is rejected, even
                ' though it would store as 50 characters. Throwing here leaves the field untouched
                ' and skips ValueChanged and the event.
                If value.Length > 50 Then
                    ' GetCurrentMethod inside a property setter returns the accessor name,
                    ' set_AttributeType. That name is passed with the value, the limit and the
                    ' table name.
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("AttributeType", _AttributeType, value)

                ' Only the stored value is trimmed; ValueChanged above received the raw input.
                _AttributeType = value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent AttributeTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'AttributeType 

    ''' <summary>
    '''  CourtTypeID from tblCourtType to be optionally used by reports.
    ''' </summary>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="CourtTypeID from tblCourtType to be optionally used by reports.", _
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("CourtTypeID from tblCourtType to be optionally used by reports.")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal value As Integer)

            ' The field default of 0 matches the column default of ((0)), so an unassigned row
            ' holds the same value in memory as the recorded default.
            If _CourtTypeID <> value Then
                ValueChanged("CourtTypeID", _CourtTypeID, value)

                _CourtTypeID = value

                If Not _bSuppressDirty Then
                    RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'CourtTypeID 

    ''' <summary>
    '''  CaseTypeID from tblCaseType to be optionally used by reports.
    ''' </summary>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="CaseTypeID from tblCaseType to be optionally used by reports.", _
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("CaseTypeID from tblCaseType to be optionally used by reports.")> _
    Public Overridable Property CaseTypeID() As Integer
        Get
            Return _CaseTypeID
        End Get
        Set(ByVal value As Integer)

            If _CaseTypeID <> value Then
                ValueChanged("CaseTypeID", _CaseTypeID, value)

                _CaseTypeID = value

                If Not _bSuppressDirty Then
                    RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'CaseTypeID 

    ''' <summary>
    '''  Start effective date of the attribute.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, [PrimaryKey]:=False, Description:="Start effective date of the attribute.", _
              MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartEffectiveDate"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Start effective date of the attribute.")> _
    Public Overridable Property StartEffectiveDate() As Date
        Get
            Return _StartEffectiveDate
        End Get
        Set(ByVal value As Date)

            ' Dates compare by value, so assigning DateTime.MinValue to an unset date counts as no
            ' change and raises nothing.
            If _StartEffectiveDate <> value Then
                ValueChanged("StartEffectiveDate", _StartEffectiveDate, value)

                _StartEffectiveDate = value

                If Not _bSuppressDirty Then
                    RaiseEvent StartEffectiveDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'StartEffectiveDate 

    ''' <summary>
    '''  End effective date of the attribute.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, [PrimaryKey]:=False, Description:="End effective date of the attribute.", _
              MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("End effective date of the attribute.")> _
    Public Overridable Property EndEffectiveDate() As Date
        Get
            Return _EndEffectiveDate
        End Get
        Set(ByVal value As Date)

            ' No ordering against StartEffectiveDate is enforced; each date setter checks only its
            ' own field.
            If _EndEffectiveDate <> value Then
                ValueChanged("EndEffectiveDate", _EndEffectiveDate, value)

                _EndEffectiveDate = value

                If Not _bSuppressDirty Then
                    RaiseEvent EndEffectiveDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'EndEffectiveDate 

    <DBColumn(True, DbType.AnsiString, [PrimaryKey]:=False, Description:="", _
              MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Value1"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property Value1() As String
        Get
            Return _Value1
        End Get
        Set(ByVal value As String)

            ' Follows the same rules as AttributeType. Nothing equals an empty field, the
            ' 50-character limit is checked before trimming, and the stored value is trimmed while
            ' ValueChanged sees the raw input.
            If _Value1 <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("Value1", _Value1, value)

                _Value1 = value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent Value1Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'Value1 

    <DBColumn(True, DbType.AnsiString, [PrimaryKey]:=False, Description:="", _
              MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Value2"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property Value2() As String
        Get
            Return _Value2
        End Get
        Set(ByVal value As String)

            ' Behaves like Value1 apart from the column name and the Value2Changed event.
            If _Value2 <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("Value2", _Value2, value)

                _Value2 = value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent Value2Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'Value2 

    <DBColumn(True, DbType.AnsiString, [PrimaryKey]:=False, Description:="", _
              MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Value3"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property Value3() As String
        Get
            Return _Value3
        End Get
        Set(ByVal value As String)

            If _Value3 <> value Then
                If value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("Value3", _Value3, value)

                ' Trimming can leave the stored value shorter than what was validated. For
                ' example, "  x  " (5 characters) passes the check and is stored as "x".
                _Value3 = value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent Value3Changed(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'Value3 

    ''' <summary>
    '''  Party ID that created this record
    ''' </summary>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="Party ID that created this record", _
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)

            ' The creator ID is an ordinary settable column, and nothing in this class fills it
            ' automatically. If it is never set, it stays at 0, matching the ((0)) column default.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)

                _CreateByUserID = value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'CreateByUserID 

    ''' <summary>
    '''  The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, [PrimaryKey]:=False, Description:="The date/time this record was created.", _
              MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)

            ' The (getdate()) default is recorded only in the attribute. This class never sets the
            ' field itself, so it stays DateTime.MinValue until assigned.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)

                _CreateDate = value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'CreateDate 

    ''' <summary>
    '''  Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, [PrimaryKey]:=False, Description:="Party ID that last modified this record.", _
              MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)

            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)

                _ModifyByUserID = value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'ModifyByUserID 

    ''' <summary>
    '''  The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, [PrimaryKey]:=False, Description:="The last date/time this record was modified.", _
              MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), CategoryAttribute("Database Fields"), _
     DescriptionAttribute("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)

            ' Assigning another column never updates this timestamp; it changes only when assigned
            ' here, and then goes through ValueChanged like any other column.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)

                _ModifyDate = value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property 'ModifyDate 

#End Region 'Public Properties 

#Region " Dispose() "

    ''' <summary>
    ''' Free the memory for allocated variables.
    ''' </summary>
    ''' <param name="disposing">Is this method called from a Dispose method.</param>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs first, and then the globals reference is dropped.
        MyBase.Dispose(disposing)
        ' After this, GlobalClass returns CourtDataLayer.GlobalsShared rather than Nothing, so
        ' code that still reads it keeps working against the shared instance.
        _GlobalClass = Nothing
    End Sub 'Dispose

#End Region

End Class 'cStatuteAttribute

#End Region 'cStatuteAttribute 
