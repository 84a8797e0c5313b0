Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyRelationship: one field per column that cPartyRelationship and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyRelationship", _
              "tblPartyRelationship", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyRelationship", _
              CollectionClassName:="cPartyRelationships", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyRelationship Table")> _
Public MustInherit Class cBasePartyRelationship
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless the two-argument constructor receives a cGlobal other than
    ''' GlobalsShared; everything else reads it through the GlobalClass fallback.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and PartyRelationshipID, so a value written through either one is
    ''' read back by the other.
    ''' </summary>
    Protected _PartyRelationshipID As Integer = 0
    Protected _PartyID As Integer = 0
    Protected _RelatedPartyID As Integer = 0
    ''' <summary>
    ''' Both string fields start as String.Empty rather than Nothing, so a new row reads "" from
    ''' RelationshipComment and RelationshipType.
    ''' </summary>
    Protected _RelationshipComment As String = String.Empty
    Protected _RelationshipType As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback covers every object built with the parameterless constructor, every
            ' object given Nothing or the shared cGlobal, and every object after Dispose has
            ' cleared the field.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so only a distinct
        ' cGlobal is held on the instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database follows the same rule: _DB_ is assigned only for a non-null FENRIZADataBase
        ' that is not DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both assignments, so it already sees the caller's cGlobal and database
        ' when those were distinct from the shared ones.
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyRelationships() As cPartyRelationships
        Get
            ' CType yields Nothing when the row has no parent collection and throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(Me.ParentCollection, cPartyRelationships)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PartyRelationshipID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key directly and, unlike the PartyRelationshipID setter, skips
            ' ValueChanged and the change event: ID = 5 makes PartyRelationshipID read 5 with no
            ' PartyRelationshipIDChanged raised.
            _PartyRelationshipID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyRelationshipID" field changes.</summary>
    Public Event PartyRelationshipIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyRelationshipID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyRelationshipID")> _
    Public Overridable Property PartyRelationshipID() As Integer
        Get
            Return _PartyRelationshipID
        End Get
        Set(ByVal Value As Integer)
            ' An equal value returns at once, so reassigning the current key neither calls
            ' ValueChanged nor raises the event.
            If _PartyRelationshipID <> Value Then
                ' ValueChanged gets the old value before the field is overwritten; with these two
                ' lines swapped it would receive the new value twice.
                Me.ValueChanged("PartyRelationshipID", _PartyRelationshipID, Value)
                _PartyRelationshipID = Value
                ' While _bSuppressDirty is set the field and ValueChanged still update; only the
                ' event is held back.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyRelationshipIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    ''' <summary>
    ''' Plain int column with 0 as its unset default; the setter takes any Integer, negative or
    ''' zero, without a range check.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RelatedPartyID" field changes.</summary>
    Public Event RelatedPartyIDChanged As System.EventHandler

    ''' <summary>
    ''' Kept independently of PartyID; the setter does not compare the two, so either may hold any
    ''' value, including the other's.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="RelatedPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RelatedPartyID")> _
    Public Overridable Property RelatedPartyID() As Integer
        Get
            Return _RelatedPartyID
        End Get
        Set(ByVal Value As Integer)
            If _RelatedPartyID <> Value Then
                Me.ValueChanged("RelatedPartyID", _RelatedPartyID, Value)
                _RelatedPartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RelatedPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RelationshipComment" field changes.</summary>
    Public Event RelationshipCommentChanged As System.EventHandler

    ''' <summary>
    ''' DBColumn declares varchar of up to 255 characters; the setter itself applies no length
    ''' check.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="RelationshipComment", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RelationshipComment")> _
    Public Overridable Property RelationshipComment() As String
        Get
            Return _RelationshipComment
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and "" as equal, so setting Nothing while the
            ' field holds "" (or the reverse) is no change: no ValueChanged, no event, and the
            ' field keeps its current value.
            If _RelationshipComment <> Value Then
                Me.ValueChanged("RelationshipComment", _RelationshipComment, Value)
                _RelationshipComment = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RelationshipCommentChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RelationshipType" field changes.</summary>
    Public Event RelationshipTypeChanged As System.EventHandler

    ''' <summary>
    ''' Same change tracking as RelationshipComment; the setter accepts any text and checks it
    ''' against no list of allowed types.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="RelationshipType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RelationshipType")> _
    Public Overridable Property RelationshipType() As String
        Get
            Return _RelationshipType
        End Get
        Set(ByVal Value As String)
            If _RelationshipType <> Value Then
                Me.ValueChanged("RelationshipType", _RelationshipType, Value)
                _RelationshipType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RelationshipTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and then the cGlobal reference is dropped, so
        ' afterwards GlobalClass returns GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
