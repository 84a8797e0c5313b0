Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Column properties of tblPartyAttribute whose fields (_X) and change events (XChanged) the other
''' cBasePartyAttribute pieces declare. Every setter follows the order of the other pieces: skip when equal,
''' check the length of text columns, report through ValueChanged, store, then raise the
''' column's own event unless _bSuppressDirty is set.
''' </summary>
Partial Public MustInherit Class cBasePartyAttribute

    ''' <summary>
    ''' Primary-key column backed by _PartyAttributeID. Its DBColumn first argument is False, while
    ''' every other column in this piece passes True.
    ''' </summary>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="PartyAttributeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyAttributeID")> _
    <System.ComponentModel.Description("PartyAttributeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PartyAttributeID() As Integer
        Get
            Return _PartyAttributeID
        End Get
        Set(ByVal Value As Integer)
            ' Integer columns compare by value, so assigning the current number skips both
            ' ValueChanged and the event. Int32 columns get no length check.
            If Not _PartyAttributeID = Value Then
                ' ValueChanged runs even when _bSuppressDirty is set; that flag gates only the
                ' event raised after the store.
                Me.ValueChanged("PartyAttributeID", _PartyAttributeID, Value)
                _PartyAttributeID = Value
                If Not Me._bSuppressDirty Then RaiseEvent PartyAttributeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    <System.ComponentModel.Description("PartyID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            If Not _PartyID = Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same integer pattern as PartyID: equal values are skipped, and any other Int32 is reported
    ''' and stored unchecked.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="PartyNameID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyNameID")> _
    <System.ComponentModel.Description("PartyNameID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PartyNameID() As Integer
        Get
            Return _PartyNameID
        End Get
        Set(ByVal Value As Integer)
            If Not _PartyNameID = Value Then
                Me.ValueChanged("PartyNameID", _PartyNameID, Value)
                _PartyNameID = Value
                If Not Me._bSuppressDirty Then RaiseEvent PartyNameIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text1 through Text6 share one setter shape, with a 250-character limit that matches the
    ''' DBColumn MaxLength.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Text1", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text1")> _
    <System.ComponentModel.Description("Text1")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text1() As String
        Get
            Return _Text1
        End Get
        Set(ByVal Value As String)
            ' Compares the stored, already trimmed value with the untrimmed input. Example: with
            ' _Text1 = "abc", assigning "abc " counts as unequal, so ValueChanged runs and
            ' Text1Changed fires, yet Trim stores "abc" again.
            If Not _Text1 = Value Then
                ' Length is checked before trimming, so a 251-character value ending in a space
                ' throws even though its trimmed form would fit. The throw comes before
                ' ValueChanged and the store, leaving the field untouched. GetCurrentMethod.Name
                ' here yields "set_Text1".
                If Value IsNot Nothing AndAlso Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed Value, which can differ from what is stored
                ' next.
                Me.ValueChanged("Text1", _Text1, Value)
                ' Nothing is stored as Nothing; any other value loses leading and trailing white
                ' space. Since Nothing equals String.Empty in this comparison, assigning Nothing
                ' over String.Empty never reaches this line.
                _Text1 = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent Text1Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Text2", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text2")> _
    <System.ComponentModel.Description("Text2")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text2() As String
        Get
            Return _Text2
        End Get
        Set(ByVal Value As String)
            If Not _Text2 = Value Then
                ' Same 250-character check on the raw value as Text1, thrown before any state
                ' changes.
                If Value IsNot Nothing AndAlso Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Text2", _Text2, Value)
                _Text2 = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent Text2Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Text3", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text3")> _
    <System.ComponentModel.Description("Text3")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text3() As String
        Get
            Return _Text3
        End Get
        Set(ByVal Value As String)
            If Not _Text3 = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Text3", _Text3, Value)
                ' Trim turns an all-space input such as "   " into String.Empty. If _Text3 already
                ' held String.Empty, ValueChanged and Text3Changed have still run, because "   "
                ' differed from the stored value.
                _Text3 = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent Text3Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Text4", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text4")> _
    <System.ComponentModel.Description("Text4")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text4() As String
        Get
            Return _Text4
        End Get
        Set(ByVal Value As String)
            If Not _Text4 = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Text4", _Text4, Value)
                _Text4 = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent Text4Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Text5", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text5")> _
    <System.ComponentModel.Description("Text5")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text5() As String
        Get
            Return _Text5
        End Get
        Set(ByVal Value As String)
            If Not _Text5 = Value Then
                ' A null Value passes this check because of the IsNot Nothing guard, and is then
                ' stored as Nothing.
                If Value IsNot Nothing AndAlso Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Text5", _Text5, Value)
                _Text5 = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent Text5Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Text6", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Text6")> _
    <System.ComponentModel.Description("Text6")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Text6() As String
        Get
            Return _Text6
        End Get
        Set(ByVal Value As String)
            If Not _Text6 = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Text6", _Text6, Value)
                ' Stored value is the trimmed input, so reading Text6 back can return a shorter
                ' string than the one assigned.
                _Text6 = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent Text6Changed(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

End Class
