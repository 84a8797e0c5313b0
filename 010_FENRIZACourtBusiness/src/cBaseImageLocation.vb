' Represents one row of tblImageLocation as an object whose protected fields hold the column
' values and whose overridable properties read and write them. Every tracked setter follows the
' same order: skip an unchanged value, pass the column name with its old and new values to
' ValueChanged, store the value, then raise that column's change event unless _bSuppressDirty is
' set. The constructors store an optional database and global context before Init runs.
' GlobalClass falls back to the shared global whenever no instance context was kept, and Dispose
' clears that context after the base cleanup.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports CDL = FENRIZA.Court.Business

''' <summary>
''' (tblImageLocation table has no MS_Description Extended Property) - Individual Row Class for the tblImageLocation Table
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblImageLocation", "(tblImageLocation table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.TableBaseClass, FENRIZATableInfo.eCollectionOrItem.ItemBaseClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cImageLocation", CollectionClassName:="cImageLocations", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("(tblImageLocation table has no MS_Description Extended Property) - Individual Row Class for the tblImageLocation Table")> _
Public MustInherit Class cBaseImageLocation
    Inherits FENRIZABaseClassItem

#Region "Class Fields and Properties"
    ''' <summary>
    ''' Stays Nothing unless the constructor received a context other than GlobalsShared(), and
    ''' GlobalClass depends on that to choose between the instance context and the shared one.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Backing field for both ID and ImageLocationID, so both properties always see the same key.
    ''' It is 0 until a value is assigned.
    ''' </summary>
    Protected _ImageLocationID As Int32 = 0
    Protected _ImageUNC As String = String.Empty
    Protected _ImageLocationDescription As String = String.Empty
    Protected _DirectoryStructure As Int32 = 0
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' In VB, Nothing for a Date is DateTime.MinValue, so an unset CreateDate reads as that value
    ''' rather than as a null.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' With no instance context, each read calls GlobalsShared() again instead of caching
            ' its result.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return GlobalsShared()
            End If
        End Get
    End Property
#End Region

#Region "Custom Class Methods"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A context equal to the shared global is not stored, so _GlobalClass stays Nothing and
        ' GlobalClass keeps resolving through GlobalsShared(), just as it does after the
        ' parameterless constructor.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared() Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a non-null database that is not DataBaseShared(); in every
        ' other case it keeps whatever the base constructor left there.
        If Not pDB Is DataBaseShared() AndAlso Not pDB Is Nothing Then _DB_ = pDB

        ' Init runs last, after both context fields are set, so initialisation can already reach
        ' the intended database and global.
        Init()

    End Sub

    ''' <summary>
    ''' Stores no context, so GlobalClass resolves to GlobalsShared() and _DB_ is not set by this
    ''' class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()

    End Sub

    Public Overrides Sub Init()
        MyBase.Init()

        ' Assigned after MyBase.Init, so this value stands even if the base initialisation sets
        ' the flag itself.
        Me._HasChildTable = False

    End Sub

    <Browsable(False), ListBindable(False), Bindable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentImageLocations() As cImageLocations
        Get
            ' Returns the base ParentCollection as cImageLocations, relying on VB's implicit
            ' conversion from the base-typed value.
            Return Me.ParentCollection
        End Get
    End Property

#End Region

#Region "Column Properties"

    Public Overrides Property ID() As Integer
        Get
            ' ID and ImageLocationID share _ImageLocationID, so base-class code that works only
            ' through ID reads this table's key.
            Return _ImageLocationID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the ImageLocationID setter, this writes the field directly, with no equality
            ' check, no ValueChanged call and no ImageLocationIDChanged event.
            _ImageLocationID = Value
        End Set
    End Property

    ''' <summary>
    ''' Event fired when the value in the "ImageLocationID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ImageLocationID"" property changes."), Category("Field Change Events")> _
    Public Event ImageLocationIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImageUNC" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ImageUNC"" property changes."), Category("Field Change Events")> _
    Public Event ImageUNCChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImageLocationDescription" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ImageLocationDescription"" property changes."), Category("Field Change Events")> _
    Public Event ImageLocationDescriptionChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "DirectoryStructure" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DirectoryStructure"" property changes."), Category("Field Change Events")> _
    Public Event DirectoryStructureChanged As EventHandler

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

    ''' <summary>
    ''' Primary Key for tblImageLocation
    ''' </summary>
    ''' <returns>Int32</returns>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for tblImageLocation", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ImageLocationID"), Description("Primary Key for tblImageLocation"), Category("Database Fields")> _
    Public Overridable Property ImageLocationID() As Int32
        Get
            Return Me._ImageLocationID
        End Get
        Set(ByVal Value As Int32)
            ' Assigning the value already held does nothing at all, so no change is recorded and
            ' no event fires.
            If Not _ImageLocationID = Value Then
                ' The old value must be read before the assignment below. Moving this call after
                ' it would report the new value as both old and new.
                Me.ValueChanged("ImageLocationID", _ImageLocationID, Value)
                Me._ImageLocationID = Value
                ' The event is raised after the field is updated, so handlers read the new value.
                ' _bSuppressDirty silences only the event, while ValueChanged above has already
                ' run.
                If Not _bSuppressDirty Then RaiseEvent ImageLocationIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' UNC Location for Images
    ''' </summary>
    ''' <returns>String value with a maximum length of 500</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="UNC Location for Images", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ImageUNC"), Description("UNC Location for Images"), Category("Database Fields")> _
    Public Overridable Property ImageUNC() As String
        Get
            Return Me._ImageUNC
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing and "" as equal, so assigning Nothing while the
            ' field is empty counts as no change.
            If Not _ImageUNC = Value Then
                ' The limit applies to the untrimmed input. A string of 498 characters plus three
                ' trailing spaces is rejected even though it would fit once trimmed.
                If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged receives the untrimmed value, but the field stores the trimmed one.
                ' For example, assigning "abc " when the field holds "abc" passes the check,
                ' reports "abc" to "abc " and stores "abc" again.
                Me.ValueChanged("ImageUNC", _ImageUNC, Value)
                Me._ImageUNC = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ImageUNCChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Description of the location.
    ''' </summary>
    ''' <returns>String value with a maximum length of 255</returns>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the location.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ImageLocationDescription"), Description("Description of the location."), Category("Database Fields")> _
    Public Overridable Property ImageLocationDescription() As String
        Get
            Return Me._ImageLocationDescription
        End Get
        Set(ByVal Value As String)
            If Not _ImageLocationDescription = Value Then
                ' The 255 limit, which matches the column MaxLength, is checked before trimming,
                ' just as for ImageUNC.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                Me.ValueChanged("ImageLocationDescription", _ImageLocationDescription, Value)
                ' Only the trimmed text is stored, so a later read returns the value without
                ' leading or trailing spaces.
                Me._ImageLocationDescription = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ImageLocationDescriptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The structure of the directories created for the new image. 
    '''0 = [ImageUNC]\[Year]\[Month]\[Day]\[DocumentID].tif
    '''1 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber]\[DefendantIdentifier]\[CaseDocketID]\[PageNumber].tif
    '''2 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber, Left(3)]\[SequenceNumber, Right(3)]\1-[CaseDocketID]\[PageNumber].tif
    '''
    '''PageNumbers are formatted 00001-00.tif for option 1 and 2
    '''SequenceNumbers are 6 characters long, padded 0's
    ''' </summary>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The structure of the directories created for the new image. " & vbCrLf & "0 = [ImageUNC]\[Year]\[Month]\[Day]\[DocumentID].tif" & vbCrLf & "1 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber]\[DefendantIdentifier]\[CaseDocketID]\[PageNumber].tif" & vbCrLf & "2 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber, Left(3)]\[SequenceNumber, Right(3)]\1-[CaseDocketID]\[PageNumber].tif" & vbCrLf & vbCrLf & "PageNumbers are formatted 00001-00.tif for option 1 and 2" & vbCrLf & "SequenceNumbers are 6 characters long, padded 0's", MaxLength:=4, DefaultValue:="((1))", NativeType:="int", OBTS:=False, ColumnName:="DirectoryStructure"), Description("The structure of the directories created for the new image. " & vbCrLf & "0 = [ImageUNC]\[Year]\[Month]\[Day]\[DocumentID].tif" & vbCrLf & "1 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber]\[DefendantIdentifier]\[CaseDocketID]\[PageNumber].tif" & vbCrLf & "2 = [ImageUNC]\[Year]\[CourtType]\[SequenceNumber, Left(3)]\[SequenceNumber, Right(3)]\1-[CaseDocketID]\[PageNumber].tif" & vbCrLf & vbCrLf & "PageNumbers are formatted 00001-00.tif for option 1 and 2" & vbCrLf & "SequenceNumbers are 6 characters long, padded 0's"), Category("Database Fields")> _
    Public Overridable Property DirectoryStructure() As Int32
        Get
            Return Me._DirectoryStructure
        End Get
        Set(ByVal Value As Int32)
            ' There is no range check, so any Int32 is stored as given. The field starts at 0,
            ' while the column's database default is 1.
            If Not _DirectoryStructure = Value Then
                Me.ValueChanged("DirectoryStructure", _DirectoryStructure, Value)
                Me._DirectoryStructure = Value
                If Not _bSuppressDirty Then RaiseEvent DirectoryStructureChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("Party ID that created this record."), Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Follows the same pattern as the other integer setters. Assigning the current value,
            ' including 0 on a new object, raises nothing.
            If Not _CreateByUserID = Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                Me._CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <returns>Date</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("The date/time this record was created."), Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares the full value, including time of day, so a date differing
            ' only by ticks still counts as a change.
            If Not _CreateDate = Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                Me._CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <returns>Int32</returns>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("Party ID that last modified this record."), Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If Not _ModifyByUserID = Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                Me._ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <returns>Date</returns>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("The last date/time this record was modified."), Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' A new object still holds DateTime.MinValue here, so assigning any real date is
            ' recorded through ValueChanged and raises ModifyDateChanged.
            If Not _ModifyDate = Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                Me._ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Base IDisposable"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first, and then the instance context is released. After disposal
        ' GlobalClass falls back to GlobalsShared().
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing

    End Sub

#End Region

End Class
