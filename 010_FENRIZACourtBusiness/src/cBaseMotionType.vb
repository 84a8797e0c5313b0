' Defines the base row object for tblMotionType. Each row links a court type, case type, object
' type and motion result by their integer keys, alongside a display order and create/modify audit
' columns. Each column setter skips equal values, passes the old and new value to ValueChanged
' before overwriting the field, and raises a per-field event unless _bSuppressDirty is set. The
' Parent functions turn the stored keys into objects by loading the related collection through
' GlobalClass and looking the key up in it; a key of zero means no parent. Constructors keep a
' cGlobal and database only when distinct from the shared ones, then call Init.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZABaseClassCollection
Imports FENRIZA.SharedRemoting.FENRIZADataBase
Imports FENRIZA.SharedRemoting.FENRIZABaseClassItem
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.ComponentModel
Imports System.Drawing
Imports FENRIZA.SharedRemoting.PTGCSType

#End Region

#Region " cBaseMotionType Auto Generated Base Class "

'**********************************************************************************
'* This class is generated once. All improvements or changes should be done at
'* the cMotionType class level (which inherits from this class).
'**********************************************************************************

<Serializable(), _
FENRIZATableInfoAttribute("tblMotionType", "Stores info regarding what motions can be declared per courttype/casetype.", FENRIZATableInfoAttribute.eClassType.Normal, _
                      FENRIZATableInfoAttribute.eCollectionOrItem.Item, _
                      SingleClassName:="cMotionType", CollectionClassName:="cMotionTypes", _
                      IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), _
CategoryAttribute("Foreign Parents"), _
DescriptionAttribute("Stores info regarding what motions can be declared per courttype/casetype. - Individual Row Class for the tblMotionType Table")> _
Public MustInherit Class cBaseMotionType
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when one other than GlobalsShared was supplied; every Parent function
    ''' reaches its collections through GlobalClass, which reads this field.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Resolves the instance-specific cGlobal if one is held, otherwise GlobalsShared. This choice
    ''' decides which cached collections the Parent functions search.
    ''' </summary>
    <BrowsableAttribute(False)> _
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' pDB goes to the base constructor first. pGlobal and pDB are then kept only when non-null and
    ''' not the shared instances, and Init runs last so it sees the assigned fields.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Me.Init()
    End Sub

    ''' <summary>
    ''' Sets neither a cGlobal nor a database, so Parent lookups go through GlobalsShared.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub

    #Region " Backing Fields "

    ''' <summary>
    ''' Every key starts at zero, which the Parent functions read as no related row. The date fields
    ''' start at Date.MinValue.
    ''' </summary>
    Protected _MotionTypeID As Integer = 0
    Protected _CourtTypeID As Integer = 0
    Protected _CaseTypeID As Integer = 0
    Protected _ObjectTypeID As Integer = 0
    Protected _MotionResultID As Integer = 0
    Protected _DisplaySequence As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

    #End Region

    #Region " Common Properties and Methods "

    ''' <summary>
    ''' Base initialisation runs before _HasChildTable is forced to False, so the False is the value
    ''' that remains.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        MyBase._HasChildTable = False
    End Sub

    #Region " Parent Object Properties "

    ''' <summary>
    ''' Each Parent function takes two optional flags that are passed on to the matching GlobalClass
    ''' loader; the first loader argument is always False here.
    ''' </summary>
    <CategoryAttribute("Parent Objects"), DescriptionAttribute("Parent cCaseType object referenced by this object")> _
    Public Overridable Function ParentCaseType(Optional pForceNoCache As Boolean = False, Optional pAllowRemotingCalls As Boolean = False) As cCaseType
        ' A zero key returns Nothing at once without touching GlobalClass, so an unset CaseTypeID
        ' never triggers a collection load.
        If Me._CaseTypeID <> 0 Then
            ' Obtains the whole case type collection rather than querying a single row. The lookup
            ' below therefore depends on that collection containing the key.
            Dim vParentCollection As cCaseTypes = Me.GlobalClass.Load_CaseTypes(False, pForceNoCache, pAllowRemotingCalls)
            ' The loader may return Nothing, and that is passed on as Nothing rather than raising
            ' an error.
            If vParentCollection IsNot Nothing Then
                ' Whatever GetByCaseTypeID yields for the key is returned as-is; no further check
                ' is made on the result.
                Return vParentCollection.GetByCaseTypeID(Me._CaseTypeID)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    <CategoryAttribute("Parent Objects"), DescriptionAttribute("Parent cCourtType object referenced by this object")> _
    Public Overridable Function ParentCourtType(Optional pForceNoCache As Boolean = False, Optional pAllowRemotingCalls As Boolean = False) As cCourtType
        ' Same pattern as ParentCaseType, keyed by CourtTypeID and searched with GetByCourtTypeID.
        If Me._CourtTypeID <> 0 Then
            Dim vParentCollection As cCourtTypes = Me.GlobalClass.Load_CourtTypes(False, pForceNoCache, pAllowRemotingCalls)
            If vParentCollection IsNot Nothing Then
                Return vParentCollection.GetByCourtTypeID(Me._CourtTypeID)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    <CategoryAttribute("Parent Objects"), DescriptionAttribute("Parent cMotionResult object referenced by this object")> _
    Public Overridable Function ParentMotionResult(Optional pForceNoCache As Boolean = False, Optional pAllowRemotingCalls As Boolean = False) As cMotionResult
        ' Same pattern, keyed by MotionResultID. For example, MotionResultID 7 loads the motion
        ' result collection and returns GetByMotionResultID(7).
        If Me._MotionResultID <> 0 Then
            Dim vParentCollection As cMotionResults = Me.GlobalClass.Load_MotionResults(False, pForceNoCache, pAllowRemotingCalls)
            If vParentCollection IsNot Nothing Then
                Return vParentCollection.GetByMotionResultID(Me._MotionResultID)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    <CategoryAttribute("Parent Objects"), DescriptionAttribute("Parent cObjectType object referenced by this object")> _
    Public Overridable Function ParentObjectType(Optional pForceNoCache As Boolean = False, Optional pAllowRemotingCalls As Boolean = False) As cObjectType
        ' Same pattern, except that the object type collection is searched with the general
        ' GetByID rather than a column-specific lookup.
        If Me._ObjectTypeID <> 0 Then
            Dim vParentCollection As cObjectTypes = Me.GlobalClass.Load_ObjectTypes(False, pForceNoCache, pAllowRemotingCalls)
            If vParentCollection IsNot Nothing Then
                Return vParentCollection.GetByID(Me._ObjectTypeID)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    #End Region

    <BrowsableAttribute(False), _
     DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentMotionTypes() As cMotionTypes
        Get
            ' Casts the owning collection. A Nothing ParentCollection gives Nothing, and a
            ' collection of any other type throws InvalidCastException.
            Return CType(Me.ParentCollection, cMotionTypes)
        End Get
    End Property

    ''' <summary>
    ''' Maps the base ID to _MotionTypeID. This setter bypasses ValueChanged and raises no
    ''' MotionTypeIDChanged event, unlike the MotionTypeID property.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return Me._MotionTypeID
        End Get
        Set(value As Integer)
            Me._MotionTypeID = value
        End Set
    End Property

    ''' <summary>
    ''' Each event is raised only from its own setter, after the field has changed, and only while
    ''' _bSuppressDirty is False.
    ''' </summary>
    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""MotionTypeID"" property changes.")> Public Event MotionTypeIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CourtTypeID"" property changes.")> Public Event CourtTypeIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CaseTypeID"" property changes.")> Public Event CaseTypeIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ObjectTypeID"" property changes.")> Public Event ObjectTypeIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""MotionResultID"" property changes.")> Public Event MotionResultIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""DisplaySequence"" property changes.")> Public Event DisplaySequenceChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler

    <CategoryAttribute("Field Change Events"), DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblMotionType", MaxLength:=4, ColumnName:="MotionTypeID", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Primary key for tblMotionType")> _
    Public Overridable Property MotionTypeID() As Integer
        Get
            Return Me._MotionTypeID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value leaves the object untouched: no ValueChanged call and no event.
            If Not Me._MotionTypeID = Value Then

                ' ValueChanged needs the old value, so it must be called before the field is
                ' overwritten.
                Me.ValueChanged("MotionTypeID", Me._MotionTypeID, Value)
                Me._MotionTypeID = Value

                ' When _bSuppressDirty is True, the field still changes and ValueChanged still
                ' runs; only the notification event is skipped.
                If Me._bSuppressDirty = False Then
                    RaiseEvent MotionTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing CourtTypeID changes what ParentCourtType resolves to on its next call, since the
    ''' Parent functions read the backing field each time.
    ''' </summary>
    <DBColumn(False, DbType.Int32, Description:="FK to the tblCourtType table", MaxLength:=4, ColumnName:="CourtTypeID", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("FK to the tblCourtType table")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return Me._CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._CourtTypeID = Value Then

                Me.ValueChanged("CourtTypeID", Me._CourtTypeID, Value)
                Me._CourtTypeID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing CaseTypeID changes the result of ParentCaseType on its next call; setting it to
    ''' zero makes ParentCaseType return Nothing.
    ''' </summary>
    <DBColumn(False, DbType.Int32, Description:="FK to the tblCaseType table", MaxLength:=4, ColumnName:="CaseTypeID", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("FK to the tblCaseType table")> _
    Public Overridable Property CaseTypeID() As Integer
        Get
            Return Me._CaseTypeID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._CaseTypeID = Value Then

                Me.ValueChanged("CaseTypeID", Me._CaseTypeID, Value)
                Me._CaseTypeID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting ObjectTypeID to zero makes ParentObjectType return Nothing without loading anything.
    ''' </summary>
    <DBColumn(False, DbType.Int32, Description:="FK to the tblObjectType table", MaxLength:=4, ColumnName:="ObjectTypeID", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("FK to the tblObjectType table")> _
    Public Overridable Property ObjectTypeID() As Integer
        Get
            Return Me._ObjectTypeID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._ObjectTypeID = Value Then

                Me.ValueChanged("ObjectTypeID", Me._ObjectTypeID, Value)
                Me._ObjectTypeID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent ObjectTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This key is what ParentMotionResult looks up in the motion result collection.
    ''' </summary>
    <DBColumn(False, DbType.Int32, Description:="FK to the tblMotionResult table", MaxLength:=4, ColumnName:="MotionResultID", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("FK to the tblMotionResult table")> _
    Public Overridable Property MotionResultID() As Integer
        Get
            Return Me._MotionResultID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._MotionResultID = Value Then

                Me.ValueChanged("MotionResultID", Me._MotionResultID, Value)
                Me._MotionResultID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent MotionResultIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' DisplaySequence is stored as given; the setter applies no range check, and negative or
    ''' duplicate values are accepted.
    ''' </summary>
    <DBColumn(True, DbType.Int32, Description:="The order in which to display this record.", MaxLength:=4, ColumnName:="DisplaySequence", DefaultValue:="", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("The order in which to display this record.")> _
    Public Overridable Property DisplaySequence() As Integer
        Get
            Return Me._DisplaySequence
        End Get
        Set(ByVal Value As Integer)
            If Not Me._DisplaySequence = Value Then

                Me.ValueChanged("DisplaySequence", Me._DisplaySequence, Value)
                Me._DisplaySequence = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent DisplaySequenceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, Description:="Party ID that created this record.", MaxLength:=4, ColumnName:="CreateByUserID", DefaultValue:="((0))", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._CreateByUserID = Value Then

                Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
                Me._CreateByUserID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both date columns use Date.MinValue as their unset value, and the setters accept any Date.
    ''' </summary>
    <DBColumn(True, DbType.[DateTime], Description:="The date/time this record was created.", MaxLength:=8, ColumnName:="CreateDate", DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As Date)
            If Not Me._CreateDate = Value Then

                Me.ValueChanged("CreateDate", Me._CreateDate, Value)
                Me._CreateDate = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, Description:="Party ID that last modified this record.", MaxLength:=4, ColumnName:="ModifyByUserID", DefaultValue:="((0))", NativeType:="int", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not Me._ModifyByUserID = Value Then

                Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
                Me._ModifyByUserID = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.[DateTime], Description:="The last date/time this record was modified.", MaxLength:=8, ColumnName:="ModifyDate", DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False), CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As Date)
            If Not Me._ModifyDate = Value Then

                Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
                Me._ModifyDate = Value

                If Me._bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    #End Region

    ''' <summary>
    ''' Base disposal runs first, then the cGlobal is released; after this, the Parent functions
    ''' resolve through GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing
    End Sub

End Class

#End Region
