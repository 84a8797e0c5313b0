' Abstract row class for the tblCaseFileTrail table, where each instance holds one record of a
' physical case file's movement: from and to locations, the receiving party, the case, a comment,
' the volume, and audit fields. Each property carries a DBColumn attribute giving its column name,
' database type, length and default. Every field setter follows the same sequence: do nothing when
' the value is unchanged, report old and new values to the base class's ValueChanged, store the
' value, then raise that field's own event unless _bSuppressDirty is set. The global context falls
' back to CourtDataLayer.GlobalsShared unless a different instance was passed to the constructor,
' and Dispose drops that reference.
Imports FENRIZA.SharedRemoting: Imports ElvaRo
Imports System.ComponentModel

<System.Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseFileTrail", "Table keeps track of the movement of the physical case files.")> _
<CategoryAttribute("Foreign Parents"), _
    DescriptionAttribute("Table keeps track of the movement of the physical case files. - Individual Row Class for the tblCaseFileTrail Table")> _
Public MustInherit Class cBaseCaseFileTrail: Inherits FENRIZABaseClassItem
  ''' <summary>
  ''' Stays Nothing unless the constructor received a global object other than the shared one, which
  ''' lets GlobalClass tell a private context from the default shared one.
  ''' </summary>
  protected _GlobalClass As cGlobal = nothing
  Protected _CaseFileTrailID As Integer = 0
  Protected _FromCaseFileLocationID As Integer = 0
  Protected _ToCaseFileLocationID As Integer = 0
  Protected _ToPartyID As Integer = 0
  Protected _CaseID As Integer = 0
  Protected _Comment As String = String.Empty
  Protected _CaseVolume As String = String.Empty
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' A Date field cannot hold Nothing, so this starts as Date.MinValue until a value is loaded or
  ''' assigned; the database default getdate() applies only on the server side.
  ''' </summary>
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Nothing

#Region "Constructors"
  ''' <summary>
  ''' Resolves the global context on each read: a private instance if one was stored, otherwise the
  ''' shared CourtDataLayer.GlobalsShared, so callers never get Nothing from here even after Dispose
  ''' clears the field.
  ''' </summary>
  Public ReadOnly Property GlobalClass As cGlobal
    Get
      If _GlobalClass Is nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property
    ''' <summary>
    ''' The database is passed to the base constructor, then assigned again to _db_ only when it is
    ''' neither Nothing nor the shared database. The global is stored only under the same two
    ''' conditions.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cglobal)
      MyBase.New(pDB)
      If pGlobal IsNot nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
      If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot nothing Then
        _db_=pDB
      End If
      ' Init runs last, after the database and global references are in place, so overrides of
      ' Init can rely on them.
      Init
    End Sub
    ''' <summary>
    ''' Builds a row with no explicit database or global object; GlobalClass then always resolves to
    ''' the shared instance.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Init
    End Sub
  ' 05/10/2016 - call this from the derived class New() AFTER the _ChildTable has been instantiated
  Public Overrides Sub Init
    ' The base Init runs first, and the child-table flag is set afterwards so that this class's
    ' value is the one left standing.
    MyBase.Init
    ' indicates a table that has a child table, must be set before the inherited classes INIT gets called
    _HasChildTable = False
  End Sub


#End Region
#Region "Properties"
  ' return the parent collection in the correct derived type
  <Browsable(False)> _
  <Bindable(False)> _
  <ListBindable(False)> _
  <DescriptionAttribute("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCaseFileTrails As cCaseFileTrails
    Get
      ' Hands back the base class's ParentCollection, converted on return to the table-specific
      ' collection type.
      Return ParentCollection
    End Get
  End Property
  ''' <summary>
  ''' Shares its storage with CaseFileTrailID, but this setter writes the field directly, so
  ''' assigning ID skips ValueChanged and raises no CaseFileTrailIDChanged event.
  ''' </summary>
  Public Overrides Property ID As Integer
    Get
      Return _CaseFileTrailID
    End Get
    Set
  _CaseFileTrailID = value
    End Set
  End Property
#End Region
#Region "Field Change Events"
  ''' <summary>
  ''' Each field event below is raised only from its own property setter, only when the value
  ''' actually differs, and only while _bSuppressDirty is False.
  ''' </summary>
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""CaseFileTrailID"" property changes.")> _
  Public Event CaseFileTrailIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""FromCaseFileLocationID"" property changes.")> _
  Public Event FromCaseFileLocationIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""ToCaseFileLocationID"" property changes.")> _
  Public Event ToCaseFileLocationIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""ToPartyID"" property changes.")> _
  Public Event ToPartyIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""CaseID"" property changes.")> _
  Public Event CaseIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""Comment"" property changes.")> _
  Public Event CommentChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""CaseVolume"" property changes.")> _
  Public Event CaseVolumeChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler
  <CategoryAttribute("Field Change Events"), _
  DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

#End Region
#Region "Fields Properties"
  <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, ColumnName:="CaseFileTrailID", PrimaryKey:=true, Description:="Primary Key", MaxLength:=4, DefaultValue:="", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), DescriptionAttribute("Primary Key")> _
  Public Overridable Property CaseFileTrailID As Integer
    Get
      Return _CaseFileTrailID
    End Get
    Set(value As Integer)
      ' Assigning the value already held is a no-op: no ValueChanged call and no event.
      If _CaseFileTrailID <> value Then
        ' ValueChanged must run before the field is overwritten, because it is handed the old
        ' value read from the field at this point.
        ValueChanged("CaseFileTrailID", _CaseFileTrailID, value)
        _CaseFileTrailID = value
        ' When dirty tracking is suppressed, the change is still stored and still reported to
        ' ValueChanged; only the public event is withheld.
        If Not _bSuppressDirty Then RaiseEvent CaseFileTrailIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Follows the same compare, report, store and notify sequence as CaseFileTrailID; the location
  ''' it refers to is identified only by this integer.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, ColumnName:="FromCaseFileLocationID", PrimaryKey:=false, Description:="From ID of the location - i.e. File room or checked out location", MaxLength:=4, DefaultValue:="", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), _
   DescriptionAttribute("From ID of the location - i.e. File room or checked out location")> _
 Public Overridable Property FromCaseFileLocationID As Integer
    Get
      Return _FromCaseFileLocationID
    End Get
    Set(value As Integer)
      If _FromCaseFileLocationID <> value Then
        ValueChanged("FromCaseFileLocationID", _FromCaseFileLocationID, value)
        _FromCaseFileLocationID = value
        If Not _bSuppressDirty Then RaiseEvent FromCaseFileLocationIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, ColumnName:="ToCaseFileLocationID", PrimaryKey:=false, Description:="To ID of the location - i.e. File room or checked out location", MaxLength:=4, DefaultValue:="", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), _
   DescriptionAttribute("To ID of the location - i.e. File room or checked out location")> _
 Public Overridable Property ToCaseFileLocationID As Integer
    Get
      Return _ToCaseFileLocationID
    End Get
    Set(value As Integer)
      If _ToCaseFileLocationID <> value Then
        ValueChanged("ToCaseFileLocationID", _ToCaseFileLocationID, value)
        _ToCaseFileLocationID = value
        If Not _bSuppressDirty Then RaiseEvent ToCaseFileLocationIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' Same setter sequence; zero is the unset value, since the field starts at 0.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, ColumnName:="ToPartyID", PrimaryKey:=false, Description:="Party ID associated with the case file moving", MaxLength:=4, DefaultValue:="", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Party ID associated with the case file moving")> _
 Public Overridable Property ToPartyID As Integer
    Get
      Return _ToPartyID
    End Get
    Set(value As Integer)
      If _ToPartyID <> value Then
        ValueChanged("ToPartyID", _ToPartyID, value)
        _ToPartyID = value
        If Not _bSuppressDirty Then RaiseEvent ToPartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, ColumnName:="CaseID", PrimaryKey:=false, Description:="CaseID of the case - FK to tblCase", MaxLength:=4, DefaultValue:="", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), _
   DescriptionAttribute("CaseID of the case - FK to tblCase")> _
 Public Overridable Property CaseID As Integer
    Get
      Return _CaseID
    End Get
    Set(value As Integer)
      If _CaseID <> value Then
        ValueChanged("CaseID", _CaseID, value)
        _CaseID = value
        If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, ColumnName:="Comment", PrimaryKey:=false, Description:="The general comment for the record.", MaxLength:=255, DefaultValue:="", nativeType:="varchar")> _
  <CategoryAttribute("Database Fields"), _
   DescriptionAttribute("The general comment for the record.")> _
 Public Overridable Property Comment As String
    Get
      Return _Comment
    End Get
    Set(value As String)
      ' Nothing is normalised to an empty string so the comparison and the Length check below
      ' cannot fail on a null reference.
      If value Is Nothing Then value = String.Empty
      ' The comparison uses the untrimmed value while the stored value is trimmed. For example,
      ' with "abc" stored, assigning "abc " counts as a change, reports "abc " to ValueChanged,
      ' stores "abc" again and raises CommentChanged.
      If _Comment <> value Then
        ' The 255-character limit, matching the column's MaxLength, is checked before trimming, so
        ' 254 characters plus two trailing spaces throws even though the trimmed text would fit.
        ' The method name passed is the setter's own name as reflection reports it.
        If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("Comment", _Comment, value)
        ' Only the trimmed text is kept, so leading and trailing whitespace never reaches the
        ' database through this setter.
        _Comment = value.Trim
        If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, ColumnName:="CaseVolume", PrimaryKey:=false, Description:="Volume Number for the Case Folder", MaxLength:=255, DefaultValue:="", nativeType:="varchar")> _
  <CategoryAttribute("Database Fields"), _
   DescriptionAttribute("Volume Number for the Case Folder")> _
 Public Overridable Property CaseVolume As String
    Get
      Return _CaseVolume
    End Get
    Set(value As String)
      ' Same normalisation as Comment: a null assignment becomes an empty string before any
      ' comparison.
      If value Is Nothing Then value = String.Empty
      If _CaseVolume <> value Then
        ' Same pre-trim length rule as Comment: the 255 limit applies to the raw value, including
        ' surrounding spaces.
        If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        ValueChanged("CaseVolume", _CaseVolume, value)
        ' Stored trimmed; as with Comment, a value differing only by surrounding whitespace still
        ' passes the change check and raises the event.
        _CaseVolume = value.Trim
        If Not _bSuppressDirty Then RaiseEvent CaseVolumeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  ''' <summary>
  ''' The database default of zero matches the in-memory starting value, so an unassigned creator ID
  ''' reads as 0 in both places.
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, ColumnName:="CreateByUserID", PrimaryKey:=false, Description:="Party ID that created this record.", _
   MaxLength:=4, DefaultValue:="((0))", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record.")> _
  Public Overridable Property CreateByUserID As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(value As Integer)
      If _CreateByUserID <> value Then
        ValueChanged("CreateByUserID", _CreateByUserID, value)
        _CreateByUserID = value
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, ColumnName:="CreateDate", PrimaryKey:=false, Description:="The date/time this record was created.", _
   MaxLength:=8, DefaultValue:="(getdate())", nativeType:="datetime")> _
  <CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
  Public Overridable Property CreateDate As Date
    Get
      Return _CreateDate
    End Get
    Set(value As Date)
      ' Dates are compared by value, so reassigning the same moment is ignored, but any difference
      ' in the time portion counts as a change.
      If _CreateDate <> value Then
        ValueChanged("CreateDate", _CreateDate, value)
        _CreateDate = value
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, ColumnName:="ModifyByUserID", PrimaryKey:=false, Description:="Party ID that last modified this record.", _
   MaxLength:=4, DefaultValue:="((0))", nativeType:="int")> _
  <CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(value As Integer)
      ' Audit fields use the same tracked setter as data fields, so setting them marks the row
      ' through ValueChanged just like any other column.
      If _ModifyByUserID <> value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, value)
        _ModifyByUserID = value
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
  <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, ColumnName:="ModifyDate", PrimaryKey:=false, Description:="The last date/time this record was modified.", _
   MaxLength:=8, DefaultValue:="(getdate())", nativeType:="datetime")> _
  <CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate As Date
    Get
      Return _ModifyDate
    End Get
    Set(value As Date)
      ' Same compare, report, store and notify sequence as CreateDate; the column's getdate()
      ' default is not applied here.
      If _ModifyDate <> value Then
        ValueChanged("ModifyDate", _ModifyDate, value)
        _ModifyDate = value
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
#End Region
  Protected Overrides Sub Dispose (ByVal disposing As Boolean)
    ' The base class is disposed first; clearing the private global afterwards makes any later
    ' GlobalClass read fall back to the shared instance.
    MyBase.Dispose(disposing)
  _GlobalClass = Nothing
  End Sub

End Class
