Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyPasswordHistory: one field per column that cPartyPasswordHistory and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyPasswordHistory", _
              "tblPartyPasswordHistory", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyPasswordHistory", _
              CollectionClassName:="cPartyPasswordHistorys", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyPasswordHistory Table")> _
Public MustInherit Class cBasePartyPasswordHistory
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Set only when the two-argument constructor receives a cGlobal that is neither Nothing nor
    ''' GlobalsShared. GlobalClass falls back to GlobalsShared while this is Nothing, and Dispose
    ''' resets it.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The key that both ID and PartyPasswordHistoryID read and write; 0 before a key is assigned.
    ''' </summary>
    Protected _PartyPasswordHistoryID As Integer = 0
    ''' <summary>
    ''' Defaults to 0 like the key, and the PartyID setter compares against it before recording a
    ''' change.
    ''' </summary>
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' OldPassword1 through OldPassword32 are 32 separate string fields, each starting as "" and
    ''' each with its own property and change event. Nothing in this class orders them or shifts
    ''' values between them.
    ''' </summary>
    Protected _OldPassword1 As String = String.Empty
    Protected _OldPassword2 As String = String.Empty
    Protected _OldPassword3 As String = String.Empty
    Protected _OldPassword4 As String = String.Empty
    Protected _OldPassword5 As String = String.Empty
    Protected _OldPassword6 As String = String.Empty
    Protected _OldPassword7 As String = String.Empty
    Protected _OldPassword8 As String = String.Empty
    Protected _OldPassword9 As String = String.Empty
    Protected _OldPassword10 As String = String.Empty
    Protected _OldPassword11 As String = String.Empty
    Protected _OldPassword12 As String = String.Empty
    Protected _OldPassword13 As String = String.Empty
    Protected _OldPassword14 As String = String.Empty
    Protected _OldPassword15 As String = String.Empty
    Protected _OldPassword16 As String = String.Empty
    Protected _OldPassword17 As String = String.Empty
    Protected _OldPassword18 As String = String.Empty
    Protected _OldPassword19 As String = String.Empty
    Protected _OldPassword20 As String = String.Empty
    Protected _OldPassword21 As String = String.Empty
    Protected _OldPassword22 As String = String.Empty
    Protected _OldPassword23 As String = String.Empty
    Protected _OldPassword24 As String = String.Empty
    Protected _OldPassword25 As String = String.Empty
    Protected _OldPassword26 As String = String.Empty
    Protected _OldPassword27 As String = String.Empty
    Protected _OldPassword28 As String = String.Empty
    Protected _OldPassword29 As String = String.Empty
    Protected _OldPassword30 As String = String.Empty
    Protected _OldPassword31 As String = String.Empty
    ''' <summary>
    ''' Last of the 32 OldPassword fields. The class keeps no count of how many slots hold a value.
    ''' </summary>
    Protected _OldPassword32 As String = String.Empty
    ''' <summary>
    ''' OldGuid1 through OldGuid32 are another 32 string fields with the same "" default and the
    ''' same setter pattern. They are declared as varchar text, not as Guid values, so no format is
    ''' checked.
    ''' </summary>
    Protected _OldGuid1 As String = String.Empty
    Protected _OldGuid2 As String = String.Empty
    Protected _OldGuid3 As String = String.Empty
    Protected _OldGuid4 As String = String.Empty
    Protected _OldGuid5 As String = String.Empty
    Protected _OldGuid6 As String = String.Empty
    Protected _OldGuid7 As String = String.Empty
    Protected _OldGuid8 As String = String.Empty
    Protected _OldGuid9 As String = String.Empty
    Protected _OldGuid10 As String = String.Empty
    Protected _OldGuid11 As String = String.Empty
    Protected _OldGuid12 As String = String.Empty
    Protected _OldGuid13 As String = String.Empty
    Protected _OldGuid14 As String = String.Empty
    Protected _OldGuid15 As String = String.Empty
    Protected _OldGuid16 As String = String.Empty
    Protected _OldGuid17 As String = String.Empty
    Protected _OldGuid18 As String = String.Empty
    Protected _OldGuid19 As String = String.Empty
    Protected _OldGuid20 As String = String.Empty
    Protected _OldGuid21 As String = String.Empty
    Protected _OldGuid22 As String = String.Empty
    Protected _OldGuid23 As String = String.Empty
    Protected _OldGuid24 As String = String.Empty
    Protected _OldGuid25 As String = String.Empty
    Protected _OldGuid26 As String = String.Empty
    Protected _OldGuid27 As String = String.Empty
    Protected _OldGuid28 As String = String.Empty
    Protected _OldGuid29 As String = String.Empty
    Protected _OldGuid30 As String = String.Empty
    Protected _OldGuid31 As String = String.Empty
    ''' <summary>
    ''' Last of the 32 OldGuid fields; like the rest it defaults to "".
    ''' </summary>
    Protected _OldGuid32 As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the per-row cGlobal if one was stored, else the shared GlobalsShared.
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
        ' Neither Nothing nor GlobalsShared is stored, so rows using the shared global object keep
        ' _GlobalClass Nothing.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' pDB goes to _DB_ only when it is non-Nothing and not DataBaseShared. MyBase.New(pDB) has
        ' already received it either way.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after all field defaults are in place, including the 64 string slots, since VB
        ' field initializers run right after MyBase.New.
        Me.Init()
    End Sub

    Public Sub New()
        ' No references are stored, so GlobalClass will return GlobalsShared.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyPasswordHistorys() As cPartyPasswordHistorys
        Get
            ' CType gives Nothing when there is no parent collection, and throws
            ' InvalidCastException if the parent is another collection type.
            Return CType(Me.ParentCollection, cPartyPasswordHistorys)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PartyPasswordHistoryID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key directly, with no ValueChanged call and no
            ' PartyPasswordHistoryIDChanged event. A later PartyPasswordHistoryID assignment of
            ' the same number is therefore treated as no change.
            _PartyPasswordHistoryID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyPasswordHistoryID" field changes.</summary>
    Public Event PartyPasswordHistoryIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyPasswordHistoryID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyPasswordHistoryID")> _
    Public Overridable Property PartyPasswordHistoryID() As Integer
        Get
            Return _PartyPasswordHistoryID
        End Get
        Set(ByVal Value As Integer)
            ' An unchanged key skips ValueChanged and the event.
            If _PartyPasswordHistoryID <> Value Then
                ' Called before the assignment, so the old key is still in the field when
                ' ValueChanged runs.
                Me.ValueChanged("PartyPasswordHistoryID", _PartyPasswordHistoryID, Value)
                _PartyPasswordHistoryID = Value
                If Not Me._bSuppressDirty Then
                    ' Raised only while _bSuppressDirty is False; the key has already changed by
                    ' this point either way.
                    RaiseEvent PartyPasswordHistoryIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' For example, PartyID 0 set to 9 calls ValueChanged("PartyID", 0, 9), stores 9, then
            ' raises PartyIDChanged if not suppressed.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                ' The assignment follows ValueChanged, which keeps the old value visible to that
                ' call.
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword1" field changes.</summary>
    Public Event OldPassword1Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword1")> _
    Public Overridable Property OldPassword1() As String
        Get
            ' Returns the field as stored: "" on a new row, or Nothing if Nothing was assigned
            ' over a non-empty value.
            Return _OldPassword1
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and "" as equal, so assigning either to an empty
            ' OldPassword1 is skipped.
            If _OldPassword1 <> Value Then
                ' For example, "" set to "abc" calls ValueChanged("OldPassword1", "", "abc") while
                ' the field still holds "".
                Me.ValueChanged("OldPassword1", _OldPassword1, Value)
                _OldPassword1 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword2" field changes.</summary>
    Public Event OldPassword2Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword2")> _
    Public Overridable Property OldPassword2() As String
        Get
            Return _OldPassword2
        End Get
        Set(ByVal Value As String)
            ' Only a different string passes, so re-assigning the current OldPassword2 calls
            ' nothing.
            If _OldPassword2 <> Value Then
                Me.ValueChanged("OldPassword2", _OldPassword2, Value)
                ' Stored after ValueChanged, so that call was given the previous value and the
                ' field now holds the new one.
                _OldPassword2 = Value
                If Not Me._bSuppressDirty Then
                    ' RaiseEvent runs handlers synchronously, so an OldPassword2Changed handler
                    ' already sees the new value.
                    RaiseEvent OldPassword2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword3" field changes.</summary>
    Public Event OldPassword3Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword3", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword3")> _
    Public Overridable Property OldPassword3() As String
        Get
            Return _OldPassword3
        End Get
        Set(ByVal Value As String)
            ' Guards both the ValueChanged call and the event, so an equal value leaves the row
            ' untouched.
            If _OldPassword3 <> Value Then
                Me.ValueChanged("OldPassword3", _OldPassword3, Value)
                _OldPassword3 = Value
                ' _bSuppressDirty gates only the event; ValueChanged and the assignment above have
                ' already happened.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword4" field changes.</summary>
    Public Event OldPassword4Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword4", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword4")> _
    Public Overridable Property OldPassword4() As String
        Get
            ' No transformation on read: the string that was set is the string returned.
            Return _OldPassword4
        End Get
        Set(ByVal Value As String)
            If _OldPassword4 <> Value Then
                ' The literal "OldPassword4" is the field name ValueChanged receives, and it
                ' matches the ColumnName in the attribute above.
                Me.ValueChanged("OldPassword4", _OldPassword4, Value)
                ' Assigning "x", then "y", then "x" again gives three ValueChanged calls, because
                ' the setter does not remember the loaded value.
                _OldPassword4 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword5" field changes.</summary>
    Public Event OldPassword5Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword5", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword5")> _
    Public Overridable Property OldPassword5() As String
        Get
            Return _OldPassword5
        End Get
        Set(ByVal Value As String)
            ' A non-empty value replaced by Nothing passes this check, so Nothing can be stored
            ' and later returned by the getter.
            If _OldPassword5 <> Value Then
                Me.ValueChanged("OldPassword5", _OldPassword5, Value)
                ' The string is kept at any length; the MaxLength of 255 in the attribute is not
                ' applied here.
                _OldPassword5 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword6" field changes.</summary>
    Public Event OldPassword6Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword6", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword6")> _
    Public Overridable Property OldPassword6() As String
        Get
            Return _OldPassword6
        End Get
        Set(ByVal Value As String)
            ' Unchanged values exit without side effects. For example, "" assigned "" calls
            ' neither ValueChanged nor the event.
            If _OldPassword6 <> Value Then
                Me.ValueChanged("OldPassword6", _OldPassword6, Value)
                _OldPassword6 = Value
                If Not Me._bSuppressDirty Then
                    ' An exception thrown by a handler propagates out of the setter after the
                    ' field has already changed.
                    RaiseEvent OldPassword6Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword7" field changes.</summary>
    Public Event OldPassword7Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword7", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword7")> _
    Public Overridable Property OldPassword7() As String
        Get
            Return _OldPassword7
        End Get
        Set(ByVal Value As String)
            ' Same equality guard as the other slots: OldPassword7 changes only when the new
            ' string differs.
            If _OldPassword7 <> Value Then
                Me.ValueChanged("OldPassword7", _OldPassword7, Value)
                _OldPassword7 = Value
                ' While _bSuppressDirty is True, subscribers to OldPassword7Changed miss the
                ' change even though ValueChanged saw it.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword7Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword8" field changes.</summary>
    Public Event OldPassword8Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword8", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword8")> _
    Public Overridable Property OldPassword8() As String
        Get
            Return _OldPassword8
        End Get
        Set(ByVal Value As String)
            ' For example, "p" set to Nothing: "p" <> Nothing is True, so
            ' ValueChanged("OldPassword8", "p", Nothing) runs and the field becomes Nothing.
            If _OldPassword8 <> Value Then
                Me.ValueChanged("OldPassword8", _OldPassword8, Value)
                _OldPassword8 = Value
                If Not Me._bSuppressDirty Then
                    ' The event carries EventArgs.Empty, so handlers must read OldPassword8
                    ' themselves to learn the new value.
                    RaiseEvent OldPassword8Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword9" field changes.</summary>
    Public Event OldPassword9Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword9", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword9")> _
    Public Overridable Property OldPassword9() As String
        Get
            Return _OldPassword9
        End Get
        Set(ByVal Value As String)
            ' Equal strings skip the whole block.
            If _OldPassword9 <> Value Then
                ' The old value is read from the field before the following assignment overwrites
                ' it.
                Me.ValueChanged("OldPassword9", _OldPassword9, Value)
                _OldPassword9 = Value
                If Not Me._bSuppressDirty Then
                    ' Each slot has its own event, so a handler on OldPassword9Changed is not told
                    ' about changes to OldPassword8 or OldPassword10.
                    RaiseEvent OldPassword9Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword10" field changes.</summary>
    Public Event OldPassword10Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword10", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword10")> _
    Public Overridable Property OldPassword10() As String
        Get
            ' Returns "" until a value is assigned.
            Return _OldPassword10
        End Get
        Set(ByVal Value As String)
            ' A derived class that overrides OldPassword10 replaces this guard and the
            ' ValueChanged call unless it calls MyBase.
            If _OldPassword10 <> Value Then
                Me.ValueChanged("OldPassword10", _OldPassword10, Value)
                ' Stored after ValueChanged, so the old and new values that call received differ.
                _OldPassword10 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword10Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword11" field changes.</summary>
    Public Event OldPassword11Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword11", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword11")> _
    Public Overridable Property OldPassword11() As String
        Get
            Return _OldPassword11
        End Get
        Set(ByVal Value As String)
            ' Assigning Nothing to a field that holds "" is treated as equal and leaves it "".
            If _OldPassword11 <> Value Then
                ' Passes the name, the current OldPassword11 and the incoming value, in that
                ' order.
                Me.ValueChanged("OldPassword11", _OldPassword11, Value)
                _OldPassword11 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised after the assignment, and only when _bSuppressDirty is False.
                    RaiseEvent OldPassword11Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword12" field changes.</summary>
    Public Event OldPassword12Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword12", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword12")> _
    Public Overridable Property OldPassword12() As String
        Get
            Return _OldPassword12
        End Get
        Set(ByVal Value As String)
            ' For example, with the field at "abc", assigning "abc" ends here with no call and no
            ' event.
            If _OldPassword12 <> Value Then
                Me.ValueChanged("OldPassword12", _OldPassword12, Value)
                _OldPassword12 = Value
                ' Suppression skips only this event; the field already holds the new value.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword12Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword13" field changes.</summary>
    Public Event OldPassword13Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword13", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword13")> _
    Public Overridable Property OldPassword13() As String
        Get
            Return _OldPassword13
        End Get
        Set(ByVal Value As String)
            ' Guard, ValueChanged, assignment, then event: every setter in the class uses this
            ' order, and ValueChanged relies on running before the assignment.
            If _OldPassword13 <> Value Then
                Me.ValueChanged("OldPassword13", _OldPassword13, Value)
                ' Whatever string is given is kept, at any length.
                _OldPassword13 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword13Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword14" field changes.</summary>
    Public Event OldPassword14Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword14", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword14")> _
    Public Overridable Property OldPassword14() As String
        Get
            Return _OldPassword14
        End Get
        Set(ByVal Value As String)
            ' A change from "" to any non-empty string passes this check.
            If _OldPassword14 <> Value Then
                Me.ValueChanged("OldPassword14", _OldPassword14, Value)
                _OldPassword14 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run before the setter returns, so the caller's next statement
                    ' already sees their effects.
                    RaiseEvent OldPassword14Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword15" field changes.</summary>
    Public Event OldPassword15Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword15", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword15")> _
    Public Overridable Property OldPassword15() As String
        Get
            ' Returns whatever the last accepted assignment stored.
            Return _OldPassword15
        End Get
        Set(ByVal Value As String)
            If _OldPassword15 <> Value Then
                ' Called once per accepted change; an equal assignment never reaches it.
                Me.ValueChanged("OldPassword15", _OldPassword15, Value)
                _OldPassword15 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised only when the value really changed and _bSuppressDirty is False.
                    RaiseEvent OldPassword15Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword16" field changes.</summary>
    Public Event OldPassword16Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword16", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword16")> _
    Public Overridable Property OldPassword16() As String
        Get
            Return _OldPassword16
        End Get
        Set(ByVal Value As String)
            ' Nothing over a non-empty value passes and stores Nothing; Nothing over "" does not.
            If _OldPassword16 <> Value Then
                Me.ValueChanged("OldPassword16", _OldPassword16, Value)
                ' Follows ValueChanged, so that call still saw the previous OldPassword16.
                _OldPassword16 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword16Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword17" field changes.</summary>
    Public Event OldPassword17Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword17", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword17")> _
    Public Overridable Property OldPassword17() As String
        Get
            Return _OldPassword17
        End Get
        Set(ByVal Value As String)
            ' For example, "" to "k" passes, while "k" to "k" does not.
            If _OldPassword17 <> Value Then
                ' The field name is the literal "OldPassword17", kept in step with the ColumnName
                ' above.
                Me.ValueChanged("OldPassword17", _OldPassword17, Value)
                _OldPassword17 = Value
                If Not Me._bSuppressDirty Then
                    ' The sender is Me and the arguments are EventArgs.Empty.
                    RaiseEvent OldPassword17Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword18" field changes.</summary>
    Public Event OldPassword18Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword18", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword18")> _
    Public Overridable Property OldPassword18() As String
        Get
            Return _OldPassword18
        End Get
        Set(ByVal Value As String)
            ' An unchanged OldPassword18 leaves ValueChanged uncalled and the event unraised.
            If _OldPassword18 <> Value Then
                Me.ValueChanged("OldPassword18", _OldPassword18, Value)
                _OldPassword18 = Value
                ' When suppression is on, the change is still passed to ValueChanged but not
                ' announced.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword18Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword19" field changes.</summary>
    Public Event OldPassword19Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword19", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword19")> _
    Public Overridable Property OldPassword19() As String
        Get
            ' No conversion happens on read.
            Return _OldPassword19
        End Get
        Set(ByVal Value As String)
            ' The order is check, report, store, announce, as for the neighbouring slots.
            If _OldPassword19 <> Value Then
                Me.ValueChanged("OldPassword19", _OldPassword19, Value)
                ' Overwrites the slot, so the previous OldPassword19 survives only in what
                ' ValueChanged was given.
                _OldPassword19 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword19Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword20" field changes.</summary>
    Public Event OldPassword20Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword20", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword20")> _
    Public Overridable Property OldPassword20() As String
        Get
            Return _OldPassword20
        End Get
        Set(ByVal Value As String)
            ' Assigning the value just read from OldPassword20 back to it is a no-op.
            If _OldPassword20 <> Value Then
                Me.ValueChanged("OldPassword20", _OldPassword20, Value)
                _OldPassword20 = Value
                If Not Me._bSuppressDirty Then
                    ' A handler that assigns OldPassword20 again re-enters this setter; assigning
                    ' the same value then stops at the guard.
                    RaiseEvent OldPassword20Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword21" field changes.</summary>
    Public Event OldPassword21Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword21", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword21")> _
    Public Overridable Property OldPassword21() As String
        Get
            Return _OldPassword21
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare equal, so neither can replace the other here.
            If _OldPassword21 <> Value Then
                ' For example, "a" to "b" calls ValueChanged("OldPassword21", "a", "b").
                Me.ValueChanged("OldPassword21", _OldPassword21, Value)
                _OldPassword21 = Value
                If Not Me._bSuppressDirty Then
                    ' Skipped when _bSuppressDirty is True.
                    RaiseEvent OldPassword21Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword22" field changes.</summary>
    Public Event OldPassword22Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword22", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword22")> _
    Public Overridable Property OldPassword22() As String
        Get
            Return _OldPassword22
        End Get
        Set(ByVal Value As String)
            ' Any different string passes, whatever its length, since 255 is only declared in the
            ' attribute.
            If _OldPassword22 <> Value Then
                Me.ValueChanged("OldPassword22", _OldPassword22, Value)
                ' The assignment comes after ValueChanged, which preserves the old-then-new order.
                _OldPassword22 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword22Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword23" field changes.</summary>
    Public Event OldPassword23Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword23", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword23")> _
    Public Overridable Property OldPassword23() As String
        Get
            ' Returns the stored string directly.
            Return _OldPassword23
        End Get
        Set(ByVal Value As String)
            ' An equal value returns without calling ValueChanged.
            If _OldPassword23 <> Value Then
                Me.ValueChanged("OldPassword23", _OldPassword23, Value)
                _OldPassword23 = Value
                ' Only this event is gated by _bSuppressDirty; ValueChanged is not.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword23Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword24" field changes.</summary>
    Public Event OldPassword24Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword24", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword24")> _
    Public Overridable Property OldPassword24() As String
        Get
            Return _OldPassword24
        End Get
        Set(ByVal Value As String)
            ' For example, with the field holding "z", assigning Nothing passes and the field
            ' becomes Nothing.
            If _OldPassword24 <> Value Then
                Me.ValueChanged("OldPassword24", _OldPassword24, Value)
                _OldPassword24 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run synchronously on the thread that called the setter.
                    RaiseEvent OldPassword24Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword25" field changes.</summary>
    Public Event OldPassword25Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword25", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword25")> _
    Public Overridable Property OldPassword25() As String
        Get
            Return _OldPassword25
        End Get
        Set(ByVal Value As String)
            ' Unchanged values are ignored, so assigning the same value many times fires nothing
            ' after the first change.
            If _OldPassword25 <> Value Then
                ' Reports before storing, so the field still holds the old string during the call.
                Me.ValueChanged("OldPassword25", _OldPassword25, Value)
                _OldPassword25 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword25Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword26" field changes.</summary>
    Public Event OldPassword26Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword26", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword26")> _
    Public Overridable Property OldPassword26() As String
        Get
            Return _OldPassword26
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the VB string operator, under which Nothing equals "".
            If _OldPassword26 <> Value Then
                Me.ValueChanged("OldPassword26", _OldPassword26, Value)
                _OldPassword26 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised after storing, so reading OldPassword26 from the handler returns the
                    ' new value.
                    RaiseEvent OldPassword26Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword27" field changes.</summary>
    Public Event OldPassword27Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword27", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword27")> _
    Public Overridable Property OldPassword27() As String
        Get
            ' Returns "" on a new row.
            Return _OldPassword27
        End Get
        Set(ByVal Value As String)
            ' A change needs a string that differs from the current one.
            If _OldPassword27 <> Value Then
                Me.ValueChanged("OldPassword27", _OldPassword27, Value)
                ' Stored only after ValueChanged has returned; if ValueChanged throws, the field
                ' keeps its old value.
                _OldPassword27 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword27Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword28" field changes.</summary>
    Public Event OldPassword28Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword28", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword28")> _
    Public Overridable Property OldPassword28() As String
        Get
            Return _OldPassword28
        End Get
        Set(ByVal Value As String)
            ' For example, "" to "" stops here, while "" to "m" continues.
            If _OldPassword28 <> Value Then
                Me.ValueChanged("OldPassword28", _OldPassword28, Value)
                _OldPassword28 = Value
                ' The event is skipped while _bSuppressDirty is True.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword28Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword29" field changes.</summary>
    Public Event OldPassword29Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword29", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword29")> _
    Public Overridable Property OldPassword29() As String
        Get
            Return _OldPassword29
        End Get
        Set(ByVal Value As String)
            ' Reassigning the current OldPassword29 is a no-op.
            If _OldPassword29 <> Value Then
                ' If this call throws, the assignment below is skipped and the old value stays.
                Me.ValueChanged("OldPassword29", _OldPassword29, Value)
                _OldPassword29 = Value
                If Not Me._bSuppressDirty Then
                    ' One event per accepted change.
                    RaiseEvent OldPassword29Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword30" field changes.</summary>
    Public Event OldPassword30Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword30", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword30")> _
    Public Overridable Property OldPassword30() As String
        Get
            Return _OldPassword30
        End Get
        Set(ByVal Value As String)
            ' Nothing counts as "" here, so clearing an empty slot with Nothing records nothing.
            If _OldPassword30 <> Value Then
                Me.ValueChanged("OldPassword30", _OldPassword30, Value)
                ' Stored as given, with no trimming or length check.
                _OldPassword30 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldPassword30Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword31" field changes.</summary>
    Public Event OldPassword31Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword31", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword31")> _
    Public Overridable Property OldPassword31() As String
        Get
            Return _OldPassword31
        End Get
        Set(ByVal Value As String)
            ' Only a differing string passes.
            If _OldPassword31 <> Value Then
                ' For example, "q" to "r" passes "OldPassword31", "q" and "r".
                Me.ValueChanged("OldPassword31", _OldPassword31, Value)
                _OldPassword31 = Value
                If Not Me._bSuppressDirty Then
                    ' Not raised when _bSuppressDirty is set.
                    RaiseEvent OldPassword31Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldPassword32" field changes.</summary>
    Public Event OldPassword32Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldPassword32", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldPassword32")> _
    Public Overridable Property OldPassword32() As String
        Get
            ' Last of the 32 OldPassword getters; each returns only its own field.
            Return _OldPassword32
        End Get
        Set(ByVal Value As String)
            ' Same guard as OldPassword1 through OldPassword31.
            If _OldPassword32 <> Value Then
                Me.ValueChanged("OldPassword32", _OldPassword32, Value)
                _OldPassword32 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run after the field is updated.
                    RaiseEvent OldPassword32Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid1" field changes.</summary>
    Public Event OldGuid1Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid1")> _
    Public Overridable Property OldGuid1() As String
        Get
            ' Returned as a string; no Guid parsing happens on read.
            Return _OldGuid1
        End Get
        Set(ByVal Value As String)
            ' Compared as text with the VB string operator, under which Nothing and "" are equal.
            If _OldGuid1 <> Value Then
                ' For example, "" set to "g" calls ValueChanged("OldGuid1", "", "g").
                Me.ValueChanged("OldGuid1", _OldGuid1, Value)
                _OldGuid1 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised only when _bSuppressDirty is False.
                    RaiseEvent OldGuid1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid2" field changes.</summary>
    Public Event OldGuid2Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid2")> _
    Public Overridable Property OldGuid2() As String
        Get
            Return _OldGuid2
        End Get
        Set(ByVal Value As String)
            ' An unchanged OldGuid2 skips ValueChanged and the event.
            If _OldGuid2 <> Value Then
                Me.ValueChanged("OldGuid2", _OldGuid2, Value)
                ' Stored after ValueChanged, as in every setter here.
                _OldGuid2 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid3" field changes.</summary>
    Public Event OldGuid3Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid3", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid3")> _
    Public Overridable Property OldGuid3() As String
        Get
            ' Returns "" until a value is assigned.
            Return _OldGuid3
        End Get
        Set(ByVal Value As String)
            ' Any string passes if it differs; nothing checks that it is a Guid.
            If _OldGuid3 <> Value Then
                Me.ValueChanged("OldGuid3", _OldGuid3, Value)
                _OldGuid3 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers see the new value, since the field is stored first.
                    RaiseEvent OldGuid3Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid4" field changes.</summary>
    Public Event OldGuid4Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid4", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid4")> _
    Public Overridable Property OldGuid4() As String
        Get
            Return _OldGuid4
        End Get
        Set(ByVal Value As String)
            ' Nothing assigned over a non-empty OldGuid4 passes and stores Nothing.
            If _OldGuid4 <> Value Then
                ' The field name passed is "OldGuid4", matching the ColumnName above.
                Me.ValueChanged("OldGuid4", _OldGuid4, Value)
                _OldGuid4 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid4Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid5" field changes.</summary>
    Public Event OldGuid5Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid5", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid5")> _
    Public Overridable Property OldGuid5() As String
        Get
            Return _OldGuid5
        End Get
        Set(ByVal Value As String)
            ' Equal values stop here, so neither ValueChanged nor the event runs.
            If _OldGuid5 <> Value Then
                Me.ValueChanged("OldGuid5", _OldGuid5, Value)
                _OldGuid5 = Value
                ' Suppression gates only the event.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid5Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid6" field changes.</summary>
    Public Event OldGuid6Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid6", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid6")> _
    Public Overridable Property OldGuid6() As String
        Get
            Return _OldGuid6
        End Get
        Set(ByVal Value As String)
            ' For example, "h" to "h" ends here, while "h" to "i" continues.
            If _OldGuid6 <> Value Then
                Me.ValueChanged("OldGuid6", _OldGuid6, Value)
                ' If ValueChanged threw, this assignment never runs and the old OldGuid6 stays.
                _OldGuid6 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid6Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid7" field changes.</summary>
    Public Event OldGuid7Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid7", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid7")> _
    Public Overridable Property OldGuid7() As String
        Get
            Return _OldGuid7
        End Get
        Set(ByVal Value As String)
            ' The varchar length of 255 is not checked here.
            If _OldGuid7 <> Value Then
                Me.ValueChanged("OldGuid7", _OldGuid7, Value)
                _OldGuid7 = Value
                If Not Me._bSuppressDirty Then
                    ' RaiseEvent with no subscribers does nothing.
                    RaiseEvent OldGuid7Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid8" field changes.</summary>
    Public Event OldGuid8Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid8", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid8")> _
    Public Overridable Property OldGuid8() As String
        Get
            Return _OldGuid8
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare equal, so neither replaces the other.
            If _OldGuid8 <> Value Then
                ' Receives the old value, read before the assignment.
                Me.ValueChanged("OldGuid8", _OldGuid8, Value)
                _OldGuid8 = Value
                If Not Me._bSuppressDirty Then
                    ' The sender is this row; the new value must be read from OldGuid8.
                    RaiseEvent OldGuid8Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid9" field changes.</summary>
    Public Event OldGuid9Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid9", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid9")> _
    Public Overridable Property OldGuid9() As String
        Get
            Return _OldGuid9
        End Get
        Set(ByVal Value As String)
            ' Re-assigning the current value is a no-op.
            If _OldGuid9 <> Value Then
                Me.ValueChanged("OldGuid9", _OldGuid9, Value)
                _OldGuid9 = Value
                If Not Me._bSuppressDirty Then
                    ' Skipped when _bSuppressDirty is True, though ValueChanged has already run.
                    RaiseEvent OldGuid9Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid10" field changes.</summary>
    Public Event OldGuid10Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid10", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid10")> _
    Public Overridable Property OldGuid10() As String
        Get
            Return _OldGuid10
        End Get
        Set(ByVal Value As String)
            ' A different string passes, for example "" to "j".
            If _OldGuid10 <> Value Then
                Me.ValueChanged("OldGuid10", _OldGuid10, Value)
                ' Overwrites only this slot; the other OldGuid fields are untouched.
                _OldGuid10 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid10Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid11" field changes.</summary>
    Public Event OldGuid11Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid11", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid11")> _
    Public Overridable Property OldGuid11() As String
        Get
            Return _OldGuid11
        End Get
        Set(ByVal Value As String)
            ' An unchanged OldGuid11 is never reported.
            If _OldGuid11 <> Value Then
                Me.ValueChanged("OldGuid11", _OldGuid11, Value)
                _OldGuid11 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run synchronously, and an exception from one leaves the new value
                    ' stored.
                    RaiseEvent OldGuid11Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid12" field changes.</summary>
    Public Event OldGuid12Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid12", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid12")> _
    Public Overridable Property OldGuid12() As String
        Get
            ' Returns "" for a new row.
            Return _OldGuid12
        End Get
        Set(ByVal Value As String)
            ' Equality is checked first, so an unchanged OldGuid12 costs no ValueChanged call.
            If _OldGuid12 <> Value Then
                Me.ValueChanged("OldGuid12", _OldGuid12, Value)
                _OldGuid12 = Value
                ' Suppression skips the event but not the change.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid12Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid13" field changes.</summary>
    Public Event OldGuid13Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid13", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid13")> _
    Public Overridable Property OldGuid13() As String
        Get
            Return _OldGuid13
        End Get
        Set(ByVal Value As String)
            ' Nothing over "" is equal and ignored.
            If _OldGuid13 <> Value Then
                Me.ValueChanged("OldGuid13", _OldGuid13, Value)
                ' Stored after reporting, so the report had the previous value.
                _OldGuid13 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid13Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid14" field changes.</summary>
    Public Event OldGuid14Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid14", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid14")> _
    Public Overridable Property OldGuid14() As String
        Get
            Return _OldGuid14
        End Get
        Set(ByVal Value As String)
            ' Only differing text continues.
            If _OldGuid14 <> Value Then
                ' For example, "c" to "d" calls ValueChanged("OldGuid14", "c", "d").
                Me.ValueChanged("OldGuid14", _OldGuid14, Value)
                _OldGuid14 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised once per accepted change.
                    RaiseEvent OldGuid14Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid15" field changes.</summary>
    Public Event OldGuid15Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid15", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid15")> _
    Public Overridable Property OldGuid15() As String
        Get
            ' Returns the field without conversion.
            Return _OldGuid15
        End Get
        Set(ByVal Value As String)
            ' Same check-report-store-announce order as the other slots.
            If _OldGuid15 <> Value Then
                Me.ValueChanged("OldGuid15", _OldGuid15, Value)
                _OldGuid15 = Value
                If Not Me._bSuppressDirty Then
                    ' Not raised while _bSuppressDirty is True.
                    RaiseEvent OldGuid15Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid16" field changes.</summary>
    Public Event OldGuid16Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid16", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid16")> _
    Public Overridable Property OldGuid16() As String
        Get
            Return _OldGuid16
        End Get
        Set(ByVal Value As String)
            ' An equal string ends the setter.
            If _OldGuid16 <> Value Then
                Me.ValueChanged("OldGuid16", _OldGuid16, Value)
                ' Never reached if ValueChanged throws.
                _OldGuid16 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid16Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid17" field changes.</summary>
    Public Event OldGuid17Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid17", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid17")> _
    Public Overridable Property OldGuid17() As String
        Get
            Return _OldGuid17
        End Get
        Set(ByVal Value As String)
            ' Nothing over a non-empty OldGuid17 is stored as Nothing.
            If _OldGuid17 <> Value Then
                Me.ValueChanged("OldGuid17", _OldGuid17, Value)
                _OldGuid17 = Value
                If Not Me._bSuppressDirty Then
                    ' A handler that reassigns OldGuid17 re-enters this setter.
                    RaiseEvent OldGuid17Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid18" field changes.</summary>
    Public Event OldGuid18Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid18", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid18")> _
    Public Overridable Property OldGuid18() As String
        Get
            Return _OldGuid18
        End Get
        Set(ByVal Value As String)
            ' Unchanged values do nothing.
            If _OldGuid18 <> Value Then
                Me.ValueChanged("OldGuid18", _OldGuid18, Value)
                _OldGuid18 = Value
                ' Gates the event only.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid18Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid19" field changes.</summary>
    Public Event OldGuid19Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid19", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid19")> _
    Public Overridable Property OldGuid19() As String
        Get
            Return _OldGuid19
        End Get
        Set(ByVal Value As String)
            ' For example, "" to "" stops, while "" to "e" continues.
            If _OldGuid19 <> Value Then
                Me.ValueChanged("OldGuid19", _OldGuid19, Value)
                ' Stored as given, at any length.
                _OldGuid19 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid19Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid20" field changes.</summary>
    Public Event OldGuid20Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid20", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid20")> _
    Public Overridable Property OldGuid20() As String
        Get
            Return _OldGuid20
        End Get
        Set(ByVal Value As String)
            ' Compared with the VB string operator.
            If _OldGuid20 <> Value Then
                ' The name literal "OldGuid20" matches the column above.
                Me.ValueChanged("OldGuid20", _OldGuid20, Value)
                _OldGuid20 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers read the new value through OldGuid20.
                    RaiseEvent OldGuid20Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid21" field changes.</summary>
    Public Event OldGuid21Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid21", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid21")> _
    Public Overridable Property OldGuid21() As String
        Get
            ' Returns "" on a new row.
            Return _OldGuid21
        End Get
        Set(ByVal Value As String)
            ' Only a changed value goes on.
            If _OldGuid21 <> Value Then
                Me.ValueChanged("OldGuid21", _OldGuid21, Value)
                _OldGuid21 = Value
                If Not Me._bSuppressDirty Then
                    ' Skipped under _bSuppressDirty.
                    RaiseEvent OldGuid21Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid22" field changes.</summary>
    Public Event OldGuid22Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid22", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid22")> _
    Public Overridable Property OldGuid22() As String
        Get
            Return _OldGuid22
        End Get
        Set(ByVal Value As String)
            ' Assigning the same text again is ignored.
            If _OldGuid22 <> Value Then
                Me.ValueChanged("OldGuid22", _OldGuid22, Value)
                ' Follows ValueChanged, so that call saw the old value.
                _OldGuid22 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid22Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid23" field changes.</summary>
    Public Event OldGuid23Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid23", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid23")> _
    Public Overridable Property OldGuid23() As String
        Get
            Return _OldGuid23
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" are treated as the same value here.
            If _OldGuid23 <> Value Then
                Me.ValueChanged("OldGuid23", _OldGuid23, Value)
                _OldGuid23 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised after the field is updated.
                    RaiseEvent OldGuid23Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid24" field changes.</summary>
    Public Event OldGuid24Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid24", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid24")> _
    Public Overridable Property OldGuid24() As String
        Get
            Return _OldGuid24
        End Get
        Set(ByVal Value As String)
            ' A differing string continues to ValueChanged.
            If _OldGuid24 <> Value Then
                Me.ValueChanged("OldGuid24", _OldGuid24, Value)
                _OldGuid24 = Value
                ' The event is suppressed while _bSuppressDirty is True.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid24Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid25" field changes.</summary>
    Public Event OldGuid25Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid25", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid25")> _
    Public Overridable Property OldGuid25() As String
        Get
            Return _OldGuid25
        End Get
        Set(ByVal Value As String)
            ' For example, "f" to "f" stops, while "f" to Nothing continues.
            If _OldGuid25 <> Value Then
                Me.ValueChanged("OldGuid25", _OldGuid25, Value)
                ' Overwrites only OldGuid25.
                _OldGuid25 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid25Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid26" field changes.</summary>
    Public Event OldGuid26Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid26", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid26")> _
    Public Overridable Property OldGuid26() As String
        Get
            Return _OldGuid26
        End Get
        Set(ByVal Value As String)
            ' Equal values exit early.
            If _OldGuid26 <> Value Then
                ' Old value first, new value second.
                Me.ValueChanged("OldGuid26", _OldGuid26, Value)
                _OldGuid26 = Value
                If Not Me._bSuppressDirty Then
                    ' One event per accepted change.
                    RaiseEvent OldGuid26Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid27" field changes.</summary>
    Public Event OldGuid27Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid27", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid27")> _
    Public Overridable Property OldGuid27() As String
        Get
            Return _OldGuid27
        End Get
        Set(ByVal Value As String)
            ' No Guid format check: any differing string is accepted.
            If _OldGuid27 <> Value Then
                Me.ValueChanged("OldGuid27", _OldGuid27, Value)
                _OldGuid27 = Value
                ' Suppression affects the event alone.
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid27Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid28" field changes.</summary>
    Public Event OldGuid28Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid28", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid28")> _
    Public Overridable Property OldGuid28() As String
        Get
            Return _OldGuid28
        End Get
        Set(ByVal Value As String)
            ' Unchanged text stops here.
            If _OldGuid28 <> Value Then
                Me.ValueChanged("OldGuid28", _OldGuid28, Value)
                ' Not reached if ValueChanged throws.
                _OldGuid28 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid28Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid29" field changes.</summary>
    Public Event OldGuid29Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid29", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid29")> _
    Public Overridable Property OldGuid29() As String
        Get
            Return _OldGuid29
        End Get
        Set(ByVal Value As String)
            ' Nothing over "" is no change.
            If _OldGuid29 <> Value Then
                Me.ValueChanged("OldGuid29", _OldGuid29, Value)
                _OldGuid29 = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run inside the setter.
                    RaiseEvent OldGuid29Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid30" field changes.</summary>
    Public Event OldGuid30Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid30", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid30")> _
    Public Overridable Property OldGuid30() As String
        Get
            ' Returns "" until assigned.
            Return _OldGuid30
        End Get
        Set(ByVal Value As String)
            ' Only a differing value passes.
            If _OldGuid30 <> Value Then
                Me.ValueChanged("OldGuid30", _OldGuid30, Value)
                ' Stored after the report.
                _OldGuid30 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OldGuid30Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid31" field changes.</summary>
    Public Event OldGuid31Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid31", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid31")> _
    Public Overridable Property OldGuid31() As String
        Get
            Return _OldGuid31
        End Get
        Set(ByVal Value As String)
            ' For example, "" to "w" passes, with old value "".
            If _OldGuid31 <> Value Then
                Me.ValueChanged("OldGuid31", _OldGuid31, Value)
                _OldGuid31 = Value
                If Not Me._bSuppressDirty Then
                    ' Skipped when _bSuppressDirty is True.
                    RaiseEvent OldGuid31Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OldGuid32" field changes.</summary>
    Public Event OldGuid32Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OldGuid32", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OldGuid32")> _
    Public Overridable Property OldGuid32() As String
        Get
            ' Last of the 32 OldGuid getters.
            Return _OldGuid32
        End Get
        Set(ByVal Value As String)
            ' Same guard as the other 63 string slots.
            If _OldGuid32 <> Value Then
                Me.ValueChanged("OldGuid32", _OldGuid32, Value)
                _OldGuid32 = Value
                If Not Me._bSuppressDirty Then
                    ' Raised only for a real change with suppression off.
                    RaiseEvent OldGuid32Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first; then _GlobalClass is cleared, so GlobalClass returns
        ' GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
