' Models one row of the judge docket highlight table as an abstract item. The row holds a primary
' key, a judge link, a docket code link, a packed ARGB colour, and created/modified user and date
' stamps. Both constructors reset every backing field to zero or Date.MinValue and then call Init,
' which records that the row has no child table. Each column setter ignores a value equal to the
' stored one. Otherwise it calls ValueChanged with the old and new values, stores the new one, and
' raises that column's change event unless _bSuppressDirty is set. The global and database objects
' are kept per instance only when they differ from the shared ones.
Imports Microsoft.VisualBasic
Imports System
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Used to Highlight a particular Docket Code's color highlight based a Judge preferences.  (This probably Should not be a global!) - Individual Row Class for the tblJudgeDocketHighlight Table
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblJudgeDocketHighlight", _
              "Used to Highlight a particular Docket Code's color highlight based a" & _
              " Judge preferences.  (This probably Should not be a global!)", _
              FENRIZATableInfo.eClassType.Item, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cJudgeDocketHighlight", _
              CollectionClassName:="cJudgeDocketHighlights", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<System.ComponentModel.Description("Used to Highlight a particular Docket Code's color highlight based a " & _
     "Judge preferences.  (This probably Should not be a global!) - Individual Row Cla" & _
     "ss for the tblJudgeDocketHighlight Table")> _
<System.ComponentModel.Category("Foreign Parents")> _
Public MustInherit Class cBaseJudgeDocketHighlight
    Inherits FENRIZABaseClassItem

#Region "Class Variables"

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global that is not GlobalsShared; Nothing
    ''' means the GlobalClass property falls back to the shared global.
    ''' </summary>
    Protected _GlobalClass As cGlobal
    Protected _JudgeDocketHighlightID As Int32
    Protected _JudgeID As Int32
    Protected _DocketCodeID As Int32
    ''' <summary>
    ''' A signed 32-bit value holding alpha, red, green and blue bytes, alpha in the top byte. Any
    ''' colour with alpha of 128 or more is therefore negative; for example, opaque white
    ''' (&amp;HFFFFFFFF) is -1. The default of 0 is fully transparent black.
    ''' </summary>
    Protected _HighlightArgb As Int32
    Protected _CreateByUserID As Int32
    ''' <summary>
    ''' Date.MinValue marks an unset date in memory; the column attribute declares getdate() as the
    ''' database default.
    ''' </summary>
    Protected _CreateDate As Date
    Protected _ModifyByUserID As Int32
    Protected _ModifyDate As Date

    ''' <summary>
    ''' Returns the instance's own global when one was kept, otherwise GlobalsShared, read at call
    ''' time so that a later reassignment of GlobalsShared is seen.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Builds a row tied to a specific database and global. All fields are set to defaults before
    ''' Init runs, so Init and any override of it see a consistent row.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' The base constructor runs first with pDB, before any field below is assigned.
        MyBase.New(pDB)

        _GlobalClass = Nothing
        _JudgeDocketHighlightID = 0
        _JudgeID = 0
        _DocketCodeID = 0
        _HighlightArgb = 0
        _CreateByUserID = 0
        _CreateDate = Date.MinValue
        _ModifyByUserID = 0
        _ModifyDate = Date.MinValue

        ' The reference comparison keeps the shared global out of _GlobalClass, so passing
        ' GlobalsShared behaves the same as passing Nothing.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' The same rule applies to the database: _DB_ is assigned only for a non-null database
        ' that is not DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init is overridable, so a derived class's Init runs here, before that derived class's
        ' own field initializers have run.
        Init()

    End Sub
    ''' <summary>
    ''' Leaves the database and global choice to the base constructor and the shared global, with
    ''' the same field defaults as the other constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        _GlobalClass = Nothing
        _JudgeDocketHighlightID = 0
        _JudgeID = 0
        _DocketCodeID = 0
        _HighlightArgb = 0
        _CreateByUserID = 0
        _CreateDate = Date.MinValue
        _ModifyByUserID = 0
        _ModifyDate = Date.MinValue

        Init()
    End Sub
    ''' <summary>
    ''' Runs the base setup first, then marks the table as having no child table, so base logic that
    ''' checks _HasChildTable treats this row as a leaf.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region "Parent Table (if it Exists)"

    '************************************** Parent Table ************************************
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentJudgeDocketHighlights() As cJudgeDocketHighlights
        Get
            ' Exposes the base class's ParentCollection under the concrete collection type.
            Return Me.ParentCollection
        End Get
    End Property

#End Region

#Region "Columns"

    ''' <summary>
    ''' Reads and writes the same key field as JudgeDocketHighlightID, but this setter assigns
    ''' directly. It skips the equality check, ValueChanged and JudgeDocketHighlightIDChanged, so a
    ''' change made through ID is not reported the way the named property reports it.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _JudgeDocketHighlightID
        End Get
        Set(ByVal value As Integer)
            _JudgeDocketHighlightID = value
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""JudgeDocketHighlightID"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event JudgeDocketHighlightIDChanged As EventHandler
    <DBColumn(False, _
        DbType.Int32, _
        PrimaryKey:=True, _
        Description:="Primary Key ID for tblJudgeDocketHighlight ", _
        MaxLength:=4, _
        DefaultValue:="", _
        NativeType:="int", _
        OBTS:=False, _
        ColumnName:="JudgeDocketHighlightID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Primary Key ID for tblJudgeDocketHighlight ")> _
    Public Overridable Property JudgeDocketHighlightID() As Int32
        Get
            Return _JudgeDocketHighlightID
        End Get
        Set(ByVal value As Int32)
            ' Assigning the value already held does nothing: no ValueChanged call and no event.
            If _JudgeDocketHighlightID <> value Then
                ' ValueChanged must run before the assignment because it receives the old value,
                ' which would be lost once the field is overwritten.
                ValueChanged("JudgeDocketHighlightID", _JudgeDocketHighlightID, value)
                _JudgeDocketHighlightID = value
                ' With _bSuppressDirty set, the field still changes and ValueChanged still runs;
                ' only this event is withheld.
                If Not _bSuppressDirty Then RaiseEvent JudgeDocketHighlightIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""JudgeID"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event JudgeIDChanged As EventHandler
    <DBColumn(True, _
        DbType.Int32, _
        PrimaryKey:=False, _
        Description:="Link to the Judge's Party ID associated with the colroing", _
        MaxLength:=4, _
        DefaultValue:="((0))", _
        NativeType:="int", _
        OBTS:=False, _
        ColumnName:="JudgeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Link to the Judge's Party ID associated with the colroing")> _
    Public Overridable Property JudgeID() As Int32
        Get
            Return _JudgeID
        End Get
        Set(ByVal value As Int32)
            ' The same pattern applies: an unchanged JudgeID is ignored, and a new one is reported
            ' through ValueChanged and then stored.
            If _JudgeID <> value Then
                ValueChanged("JudgeID", _JudgeID, value)
                _JudgeID = value
                If Not _bSuppressDirty Then RaiseEvent JudgeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""DocketCodeID"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event DocketCodeIDChanged As EventHandler
    <DBColumn(True, _
        DbType.Int32, _
        PrimaryKey:=False, _
        Description:="Link to the DocktCode to receive thi scolor", _
        MaxLength:=4, _
        DefaultValue:="((0))", _
        NativeType:="int", _
        OBTS:=False, _
        ColumnName:="DocketCodeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Link to the DocktCode to receive thi scolor")> _
    Public Overridable Property DocketCodeID() As Int32
        Get
            Return _DocketCodeID
        End Get
        Set(ByVal value As Int32)
            ' A docket code ID set from 5 to 5 is skipped; set from 5 to 7, ValueChanged receives
            ' (5, 7) before the field becomes 7.
            If _DocketCodeID <> value Then
                ValueChanged("DocketCodeID", _DocketCodeID, value)
                _DocketCodeID = value
                If Not _bSuppressDirty Then RaiseEvent DocketCodeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""HighlightArgb"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event HighlightArgbChanged As EventHandler
    <DBColumn(True, _
        DbType.Int32, _
        PrimaryKey:=False, _
        Description:="32 bit Alpha,Red,Green,Blue value for the color of the docket background", _
        MaxLength:=4, _
        DefaultValue:="((0))", _
        NativeType:="int", _
        OBTS:=False, _
        ColumnName:="HighlightArgb")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("32 bit Alpha,Red,Green,Blue value for the color of the docket background")> _
    Public Overridable Property HighlightArgb() As Int32
        Get
            Return _HighlightArgb
        End Get
        Set(ByVal value As Int32)
            ' Compared as a plain integer, so any change in alpha alone, for example from
            ' &H00FF0000 to &HFFFF0000, also counts as a change.
            If _HighlightArgb <> value Then
                ValueChanged("HighlightArgb", _HighlightArgb, value)
                _HighlightArgb = value
                If Not _bSuppressDirty Then RaiseEvent HighlightArgbChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event CreateByUserIDChanged As EventHandler
    <DBColumn(True, _
        DbType.Int32, _
        PrimaryKey:=False, _
        Description:="Party ID that created this record", _
        MaxLength:=4, _
        DefaultValue:="((0))", _
        NativeType:="int", _
        OBTS:=False, _
        ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            ' The same compare, report, store and raise sequence is used for the creating user.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event CreateDateChanged As EventHandler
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
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The <> operator on Date compares the full tick count, so the same time is ignored
            ' while a value differing by a millisecond counts as a change.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event ModifyByUserIDChanged As EventHandler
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
        Set(ByVal value As Int32)
            ' The same compare, report, store and raise sequence is used for the last modifying
            ' user.
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
     <System.ComponentModel.Category("Field Change Events")> _
     Public Event ModifyDateChanged As EventHandler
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
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' The same tick-level comparison as CreateDate applies here.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Base disposal runs first; clearing _GlobalClass afterwards makes GlobalClass fall back to
    ''' GlobalsShared on any later access.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
