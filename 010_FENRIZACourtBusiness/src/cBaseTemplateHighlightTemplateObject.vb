' Represents one row of tblTemplateHighlightTemplateObject: a highlight rectangle (X, Y, height,
' width) linking a template highlight to a template object, plus who created and last modified the
' row and when. Each column has a protected backing field and an overridable property. Every
' setter does nothing if the value is unchanged; otherwise it passes the old and new values to the
' base class's ValueChanged, stores the new value, and raises that column's change event unless
' _bSuppressDirty is set. The constructors settle which global context and database the row uses,
' then call Init. The attributes carry table and column mapping metadata for the base framework.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
#Region "cTemplateHighlightTemplateObject"
''' <remarks>
''' This class provides methods to control the tblTemplateHighlightTemplateObject Table.  This table is used to store 
''' Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template.
''' </remarks>
<Serializable(), FENRIZATableInfo("tblTemplateHighlightTemplateObject", "Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template.", FENRIZATableInfo.eClassType.Row, FENRIZATableInfo.eCollectionOrItem.IsItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplateHighlightTemplateObject", CollectionClassName:="cTemplateHighlightTemplateObjects", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), System.ComponentModel.Description("Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template. - Individual Row Class for the tblTemplateHighlightTemplateObject Table")> Public MustInherit Class cBaseTemplateHighlightTemplateObject
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Class Member Declarations "
    ''' <summary>
    ''' Stays Nothing whenever the shared global instance is meant, so GlobalClass can fall back to
    ''' CourtDataLayer.GlobalsShared; it holds a value only for a caller-supplied, non-shared
    ''' context.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The ID property and the TemplateHighlightTemplateObjectID property both read and write this
    ''' field, and it stays zero until one of them assigns a key.
    ''' </summary>
    Protected _TemplateHighlightTemplateObjectID As Int32 = 0
    Protected _TemplateHighlightID As Int32 = 0
    Protected _TemplateObjectID As Int32 = 0
    ''' <summary>
    ''' X, Y, H and W start at 0, the same value as the ((0)) column defaults declared in their
    ''' DBColumn metadata.
    ''' </summary>
    Protected _FieldLocationX As Int32 = 0
    Protected _FieldLocationY As Int32 = 0
    Protected _FieldLocationH As Int32 = 0
    Protected _FieldLocationW As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Both audit dates start at DateTime.MinValue; the getdate() default in the column metadata is
    ''' not applied by any code in this class.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region

    ''' <summary>
    ''' Returns the per-instance context when one was stored and otherwise
    ''' CourtDataLayer.GlobalsShared, so callers get a context even after Dispose has cleared the
    ''' field.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not Me._GlobalClass Is Nothing Then
                Return Me._GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Stores a context or database only when it is non-null and differs from the shared one. For
    ''' example, passing CourtDataLayer.GlobalsShared leaves _GlobalClass as Nothing, and
    ''' GlobalClass still returns the shared instance. Init runs last, after these assignments.
    ''' </summary>
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then Me._GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then Me._DB_ = pDB
        Me.Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to the shared instance; any database
    ''' setup is left to the base parameterless constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this. It runs the base initialization first and then records that
    ''' this row type has no child table.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        Me._HasChildTable = False
    End Sub

    ''' <summary>
    ''' DirectCast throws InvalidCastException if the parent collection is of another type; if there
    ''' is no parent it returns Nothing.
    ''' </summary>
    <Browsable(False), Bindable(False), ListBindable(False), System.ComponentModel.Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentTemplateHighlightTemplateObjects() As cTemplateHighlightTemplateObjects
        Get
            Return DirectCast(Me.ParentCollection, cTemplateHighlightTemplateObjects)
        End Get
    End Property

#Region " Item Level Public Properties "

#Region " Primary Key Property accessors "

    ''' <summary>
    ''' Shares the key field with TemplateHighlightTemplateObjectID, but this setter writes it
    ''' directly, without calling ValueChanged or raising TemplateHighlightTemplateObjectIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._TemplateHighlightTemplateObjectID
        End Get
        Set(ByVal Value As Integer)
            Me._TemplateHighlightTemplateObjectID = Value
        End Set
    End Property

#End Region

#Region " Foreign Parent Object Change Events "

#End Region


#Region " Field Change Events "

    ''' <summary>
    ''' One event per column. Each is raised only from that column's property setter, after the new
    ''' value is stored, and only while _bSuppressDirty is False.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""TemplateHighlightTemplateObjectID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event TemplateHighlightTemplateObjectIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""TemplateHighlightID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event TemplateHighlightIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""TemplateObjectID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event TemplateObjectIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FieldLocationX"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FieldLocationXChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FieldLocationY"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FieldLocationYChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FieldLocationH"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FieldLocationHChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FieldLocationW"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FieldLocationWChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
#End Region

#End Region

#Region " Item Level Public Properties "

#Region " New Public Database Field Properties "

    ''' <summary>
    ''' The primary key property. Unlike ID, it goes through change tracking and the change event.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, _
     ColumnName:="TemplateHighlightTemplateObjectID", Description:="Primary key/identity field for tblTemplateHighlightTemplateObject."), _
    Category("Database Fields"), System.ComponentModel.Description("Primary key/identity field for tblTemplateHighlightTemplateObject.")> _
    Public Overridable Property TemplateHighlightTemplateObjectID() As Int32
        Get
            Return Me._TemplateHighlightTemplateObjectID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the current value is a no-op. For example, setting 7 when the field
            ' already holds 7 skips both ValueChanged and the event.
            If Me._TemplateHighlightTemplateObjectID <> Value Then
                ' Called before the assignment so that the field still holds the old value passed
                ' in alongside the new one.
                Me.ValueChanged("TemplateHighlightTemplateObjectID", Me._TemplateHighlightTemplateObjectID, Value)
                Me._TemplateHighlightTemplateObjectID = Value
                ' The event fires after the field is updated, so handlers read the new value.
                ' _bSuppressDirty silences only the event; ValueChanged has already run.
                If Not _bSuppressDirty Then RaiseEvent TemplateHighlightTemplateObjectIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key of the related tblTemplateHighlight row. The setter does not check that the key
    ''' exists, so any integer, including 0, is stored.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, _
     ColumnName:="TemplateHighlightID", Description:="ID from tblTemplateHighlight to which this record is related."), _
    Category("Database Fields"), System.ComponentModel.Description("ID from tblTemplateHighlight to which this record is related.")> _
    Public Overridable Property TemplateHighlightID() As Int32
        Get
            Return Me._TemplateHighlightID
        End Get
        Set(ByVal Value As Int32)
            If Me._TemplateHighlightID <> Value Then
                Me.ValueChanged("TemplateHighlightID", Me._TemplateHighlightID, Value)
                Me._TemplateHighlightID = Value
                If Not _bSuppressDirty Then RaiseEvent TemplateHighlightIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key of the related tblTemplateObject row. It follows the same compare, ValueChanged,
    ''' store, event sequence as the other columns.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, _
     ColumnName:="TemplateObjectID", Description:="ID from tblTemplateObject to which this record is related."), _
    Category("Database Fields"), System.ComponentModel.Description("ID from tblTemplateObject to which this record is related.")> _
    Public Overridable Property TemplateObjectID() As Int32
        Get
            Return Me._TemplateObjectID
        End Get
        Set(ByVal Value As Int32)
            If Me._TemplateObjectID <> Value Then
                Me.ValueChanged("TemplateObjectID", Me._TemplateObjectID, Value)
                Me._TemplateObjectID = Value
                If Not _bSuppressDirty Then RaiseEvent TemplateObjectIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Together with Y, W and H this describes the highlight rectangle. For example, X=10, Y=20,
    ''' W=100, H=30 puts the opposite corner at (110, 50).
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
     ColumnName:="FieldLocationX", Description:="X coordinate of top left corner of highlight rectangle"), _
    Category("Database Fields"), System.ComponentModel.Description("X coordinate of top left corner of highlight rectangle")> _
    Public Overridable Property FieldLocationX() As Int32
        Get
            Return Me._FieldLocationX
        End Get
        Set(ByVal Value As Int32)
            ' Same guard as the other columns: an unchanged X produces neither a ValueChanged call
            ' nor FieldLocationXChanged.
            If Me._FieldLocationX <> Value Then
                Me.ValueChanged("FieldLocationX", Me._FieldLocationX, Value)
                Me._FieldLocationX = Value
                If Not _bSuppressDirty Then RaiseEvent FieldLocationXChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Y coordinate of the rectangle's top-left corner. It has no range check, so negative
    ''' values are stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
     ColumnName:="FieldLocationY", Description:="Y coordinate of top left corner of highlight rectangle"), _
    Category("Database Fields"), System.ComponentModel.Description("Y coordinate of top left corner of highlight rectangle")> _
    Public Overridable Property FieldLocationY() As Int32
        Get
            Return Me._FieldLocationY
        End Get
        Set(ByVal Value As Int32)
            If Me._FieldLocationY <> Value Then
                Me.ValueChanged("FieldLocationY", Me._FieldLocationY, Value)
                Me._FieldLocationY = Value
                If Not _bSuppressDirty Then RaiseEvent FieldLocationYChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The height is stored as given. Zero or negative heights are not rejected here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
     ColumnName:="FieldLocationH", Description:="Height of highlight rectangle"), _
    Category("Database Fields"), System.ComponentModel.Description("Height of highlight rectangle")> _
    Public Overridable Property FieldLocationH() As Int32
        Get
            Return Me._FieldLocationH
        End Get
        Set(ByVal Value As Int32)
            If Me._FieldLocationH <> Value Then
                Me.ValueChanged("FieldLocationH", Me._FieldLocationH, Value)
                Me._FieldLocationH = Value
                If Not _bSuppressDirty Then RaiseEvent FieldLocationHChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The width, like the height, has no validation, and changing it does not adjust X or the
    ''' other coordinates.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
     ColumnName:="FieldLocationW", Description:="Width of highlight rectangle"), _
    Category("Database Fields"), System.ComponentModel.Description("Width of highlight rectangle")> _
    Public Overridable Property FieldLocationW() As Int32
        Get
            Return Me._FieldLocationW
        End Get
        Set(ByVal Value As Int32)
            If Me._FieldLocationW <> Value Then
                Me.ValueChanged("FieldLocationW", Me._FieldLocationW, Value)
                Me._FieldLocationW = Value
                If Not _bSuppressDirty Then RaiseEvent FieldLocationWChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The creating party's ID. Nothing in this class sets it automatically; callers or the
    ''' framework must assign it.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
     ColumnName:="CreateByUserID", Description:="Party ID that created this record"), _
    Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If Me._CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
                Me._CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The creation timestamp. It keeps DateTime.MinValue until something assigns it.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, _
     DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
     ColumnName:="CreateDate", Description:="The date/time this record was created."), _
    Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares ticks only, so two values with the same ticks but a
            ' different Kind count as equal and raise no event.
            If Me._CreateDate <> Value Then
                Me.ValueChanged("CreateDate", Me._CreateDate, Value)
                Me._CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last modifying party's ID. Changing other columns does not update it in this class.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
     ColumnName:="ModifyByUserID", Description:="Party ID that last modified this record."), _
    Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If Me._ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
                Me._ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ModifyDate is not refreshed when other properties change; it moves only when assigned
    ''' through this setter.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, MaxLength:=8, _
     DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
     ColumnName:="ModifyDate", Description:="The last date/time this record was modified."), _
    Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same ticks-only comparison as CreateDate, so a change of Kind alone is ignored.
            If Me._ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
                Me._ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#End Region

#Region " IDisposable "

    ''' <summary>
    ''' The base class is disposed first and then the context reference is dropped; afterward
    ''' GlobalClass falls back to the shared instance.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        Me._GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region
